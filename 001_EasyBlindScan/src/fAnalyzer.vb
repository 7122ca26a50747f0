Imports EasyBlindScan.mod_VARS
Imports ZedGraph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fAnalyzer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTSInfo As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlOverVideo As Windows.Forms.Panel
    Friend WithEvents PlayAVToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenTSFileToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents TakeScreenshotToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As Windows.Forms.ToolStripSeparator
    Friend WithEvents Button5 As Windows.Forms.Button
    Friend WithEvents SetBISSDCWKeyToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetCWBISSKeyMenuItem As Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Starts as Keys.None, the zero value of the enum.
    ''' </summary>
    Dim lastKey As Windows.Forms.Keys

    ''' <summary>
    ''' Public, so code outside this form can read and set it directly.
    ''' </summary>
    Public VideoModeStatus As fAnalyzer.VideoOutputMode

    Dim bHiloSignal As Boolean
    Dim TuneFreq As Double
    Dim TunePol As Double

    ''' <summary>
    ''' Public Long fields that code outside this form may set; both start at 0.
    ''' </summary>
    Public TimeStampStart As Long
    Public TimeStampStop As Long

    ''' <summary>
    ''' These ZedGraph panes stay Nothing until assigned, so none of their members can be used
    ''' before then.
    ''' </summary>
    Private myPane As GraphPane
    Private myIQPane As GraphPane
    ''' <summary>
    ''' Boolean fields start as False.
    ''' </summary>
    Private SignalGraphCreated As Boolean

    Private Existe1 As Boolean

    Private myRFPane As GraphPane

    Private mouseOffset As Point

    ''' <summary>
    ''' The .ts file the last analysis read, or "" for the tuned stream; Re-Scan TS repeats it.
    ''' </summary>
    Private ts_source As String = ""

    Private Sub fAnalyzer_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadFormPosition("fAnalyzer", Me, fMain)
        ' Any combo with no selection gets its first item, so the SelectedIndex values that the
        ' scan, tune and favorites handlers pass on are never -1.
        For Each c As ComboBox In {cSearchPol, cTunePol, cTuneMod, cTuneFEC, cTuneInversion, cTunePilot, cTuneRollOff, cStd}
            If c.SelectedIndex < 0 Then c.SelectedIndex = 0
        Next
        ' Index 2 is preselected in both PL mode lists. Changing cPLMode from -1 raises its
        ' SelectedIndexChanged here, which may already send a PLSSel when the device is pro and
        ' supports it.
        cPLMode.SelectedIndex = 2
        cDT_PLSMode.SelectedIndex = 2
        ' -50 is the floor. The monitor's progress handler raises it only with locked readings and
        ' shows "Max SNR" only once it is above -50.
        my_snr_chk.max_snr = -50
        my_snr_chk.temp_max_snr = New List(Of Single)
        CreateIQGraph()
    End Sub

    ''' <summary>
    ''' Each time the form is shown it opens on the tab the options ask for, and the signal is
    ''' read while it is visible.
    ''' </summary>
    Private Sub fAnalyzer_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Hiding the form stops the once-a-second poll. CancelAsync only sets CancellationPending,
        ' so the loop ends after its current sleep.
        If Not Visible Then
            work_controlsRefresh.CancelAsync()
            Exit Sub
        End If
        If SA_TabFocus = enum_SA_TabFocus.Classic Then tabsAnalyzer.SelectedTab = tabBLScan
        If SA_TabFocus = enum_SA_TabFocus.TSA Then tabsAnalyzer.SelectedTab = tTSAnalyzer
        ' RunWorkerAsync throws if the worker is still running, hence the IsBusy check.
        If Not work_controlsRefresh.IsBusy Then work_controlsRefresh.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' A transponder tuned from elsewhere (the main window) shows when the form comes back.
    ''' </summary>
    Private Sub fAnalyzer_Activated(sender As Object, e As EventArgs) Handles Me.Activated, Me.GotFocus
        ' Runs only when the boxes still show "-" (as SetTransponderInfo("-") leaves them) and the
        ' tuner reports a lock. Otherwise the shown transponder is kept.
        If SD.TUNER.Lock And txtBS_freq.Text = "-" Then PutSignalInfo()
    End Sub

    Private Sub fAnalyzer_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' This is rebuilt on every paint. The label is assigned only when the text differs, so
        ' repeated paints do not reset it.
        Dim info As String = If(SD.DEVICE Is Nothing, "No device", SD.DEVICE.name) & " - " & SD.PROFILE.NAME & " " & SD.PROFILE.SATNAME
        If lblsecInfo.Text <> info Then lblsecInfo.Text = info
    End Sub

    Private Sub fAnalyzer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both CancelAsync calls only request a stop. Each worker ends by itself at its next
        ' cancellation check.
        SaveFormPosition("fAnalyzer", Me)
        work_controlsRefresh.CancelAsync()
        work_tsa.CancelAsync()
    End Sub

    ''' <summary>
    ''' A TS Grabber recording ends with the form, keeping its file.
    ''' </summary>
    Private Sub fAnalyzer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the flag also ends the live-stream wait loop in work_tsa_DoWork.
        TS.TSAnalyzerFLAG = False
        If TS.RecordFLAG <> RecordingMode.Off Then TS.RecordFileFunc(False, TS.RecFile, True)
    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        ' The point is in btnMenu's own coordinates, so the menu opens just below the button.
        menuSignalAnalyzer.Show(btnMenu, New Point(0, btnMenu.Height))
    End Sub

    Private Sub ToolStrip_Weather_Click(sender As Object, e As EventArgs) Handles ToolStrip_Weather.Click
        Weather_StatusStrip.Visible = Not Weather_StatusStrip.Visible
    End Sub

#Region "Transponder box"

    ''' <summary>
    ''' The order here must match the value array built in PutSignalInfo, since the two are paired
    ''' by index. A new box needs its value at the same position there.
    ''' </summary>
    Private Function TPBoxes() As TextBox()
        Return {txtBS_freq, txtBS_pol, txtBS_sr, txtBS_StdType, txtBS_mod, txtBS_fec, txtBS_rolloff, txtBS_pilot, txtBS_inversion,
            txtBS_frametype, txtBS_codingmode, txtBS_streamtype, txtBS_ISSYI, txtBS_npd, txtBS_RFLevel, txtBS_bitrate, txtBS_carrierWidth}
    End Function

    ''' <summary>
    ''' Shows SD.TUNER, the transponder the tuner is on; its input streams (MIS) go into cMIS.
    ''' </summary>
    Sub PutSignalInfo()
        Dim t As SEARCH_RESULT_PLUS = SD.TUNER
        ' These are seventeen formatted values, one for each box returned by TPBoxes and in the
        ' same order.
        Dim v() As String = {Freq(t.Freq), Pol(t.Pol), SR(t.SR, True), StdType(t.StdType), Modulation(t.ModType), FEC(t.FEC),
            RollOff(t.RollOff), Pilot(t.Pilot), SpectralInversion(t.Inversion), FrameType(t.Frame), CodingType(t.CodingType),
            StreamType(t.StreamType), ISSYI(t.ISSYI), NPD(t.NPD), RFLevel(t.RFLevel, True), BitRate(t.BitRate, True), CarrierWidth(t.CW, True)}
        Dim boxes() As TextBox = TPBoxes()
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = v(i)
        Next
        cMIS.Items.Clear()
        ' At most 16 stream IDs are listed, whatever MIS reports. For example, MIS = 20 lists
        ' MIS_Array(0) to MIS_Array(15), and MIS = 0 leaves the list empty.
        For i As Integer = 0 To Math.Min(t.MIS, 16) - 1
            cMIS.Items.Add(t.MIS_Array(i))
        Next
        ' A single stream offers no choice, so the box is enabled only with two or more.
        cMIS.Enabled = cMIS.Items.Count > 1
    End Sub

    ''' <summary>
    ''' Puts the same text in every transponder box and empties the stream list. With "-" this also
    ''' disables btnMenu through txtBS_freq's TextChanged.
    ''' </summary>
    Sub SetTransponderInfo(info As String)
        For Each b As TextBox In TPBoxes()
            b.Text = info
        Next
        cMIS.Items.Clear()
        cMIS.Enabled = False
    End Sub

    ''' <summary>
    ''' The menu acts on the transponder shown, so it is enabled only while there is one.
    ''' </summary>
    Private Sub txtBS_freq_TextChanged(sender As Object, e As EventArgs) Handles txtBS_freq.TextChanged
        btnMenu.Enabled = txtBS_freq.Text <> "-"
    End Sub

    Private Sub txtBS_freq_MouseEnter(sender As Object, e As EventArgs) Handles txtBS_freq.MouseEnter
        ' Built on each mouse enter, so the tooltip follows the tuner's current IF and the current
        ' LOF.
        ToolTip1.SetToolTip(txtBS_freq, "IF: " & Freq(SD.TUNER.IF_frq, True) & ", LOF: " & RO.LOF & " MHz")
    End Sub

    Private Sub cMIS_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cMIS.SelectionChangeCommitted
        ' Without the device's MIS selection capability, the choice is dropped silently.
        If (GetCaps() And CAPS.CAPS_MISSEL) = 0 Then Exit Sub
        ' The selected item is a stream ID taken from MIS_Array. The call's result is kept in
        ' IsMISSel and echoed in the status bar.
        SD.SIGNAL.IsMISSel = MISSel(True, CInt(cMIS.SelectedItem), 0)
        lbl_status.Text = "MISSel " & cMIS.SelectedItem & ": " & SD.SIGNAL.IsMISSel
    End Sub

    ''' <summary>
    ''' The locked transponder is shown and, when the options enable it, its stream analysed; a PID
    ''' filter set on the previous transponder's services no longer applies. The main window's
    ''' double-click calls it after its tune.
    ''' </summary>
    Friend Sub TransponderLocked()
        PutSignalInfo()
        TS.Filter.Reset(cls_PIDFiltering.enumReset.FILTERS_TO_DEFAULT, "New transponder (SA)")
        ' After a reset there is no service filter to undo, so "stream all" stays disabled until a
        ' service is added again.
        StreamAlldefaultToolStripMenuItem.Enabled = False
        ' ScanTS returns at once if an analysis is already running.
        If ShowTSAnalyzer Then ScanTS("")
    End Sub

#End Region

#Region "BS mode / DT mode"

    ''' <summary>
    ''' Blind-scans freq ± range: the tuner takes the window's start and width in kHz.
    ''' </summary>
    Private Sub btnLockBLScan_Click(sender As Object, e As EventArgs) Handles btnLockBLScan.Click
        ' Besides ignoring repeated clicks, this keeps RunWorkerAsync from being called on a busy
        ' worker, which would throw.
        If work_blscan.IsBusy Then Exit Sub
        If nSearchFreq.Value = 0 Then
            lblLockTime.Text = "Enter the frequency to search."
            Exit Sub
        End If
        ' For example, a search at 11000 ± 5 gives a start of K(10995) and a width of K(10), a
        ' window from 10995 to 11005.
        BLScanExParams.freq = K(nSearchFreq.Value - nSearchRange.Value)
        BLScanExParams.freq_range = K(2 * nSearchRange.Value)
        BLScanExParams.pol = cSearchPol.SelectedIndex
        ' Val reads the leading number of the text, so text that is not numeric gives 0.
        BLScanExParams.minsr = Val(cSearchMinSR.Text)
        BLScanExParams.std = cStd.SelectedIndex
        btnLockBLScan.Enabled = False
        ' Clearing the boxes to "-" also disables the transponder menu until a lock shows a
        ' transponder.
        SetTransponderInfo("-")
        ' The scan reads its settings from the shared BLScanExParams rather than from an argument,
        ' so they must all be set before this call.
        work_blscan.RunWorkerAsync()
    End Sub

    Private Sub work_blscan_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles work_blscan.DoWork
        Dim res As New SEARCH_RESULT_PLUS, clock As Stopwatch = Stopwatch.StartNew
        ' The progress text shows the window's centre, start + width / 2, which brings it back to
        ' the frequency that was entered.
        work_blscan.ReportProgress(0, "Searching " & Freq(BLScanExParams.freq + BLScanExParams.freq_range / 2, True) & " " & Pol(BLScanExParams.pol) & " ...")
        ' BLScanFunc's Boolean result becomes e.Result, which the completion handler tests.
        e.Result = BLScanFunc(BLScanExParams.freq, BLScanExParams.freq_range, BLScanExParams.pol, BLScanExParams.minsr, res, BLScanExParams.std)
        If e.Result Then
            ' The lock time covers the whole blind scan, measured from the start of DoWork.
            SD.TUNER.LockTime = clock.ElapsedMilliseconds
            LastScannedTP = SD.MANUALTUNER
        End If
    End Sub

    Private Sub work_blscan_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs) Handles work_blscan.ProgressChanged
        lblLockTime.Text = e.UserState
    End Sub

    Private Sub work_blscan_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles work_blscan.RunWorkerCompleted
        btnLockBLScan.Enabled = True
        ' AndAlso matters here: reading e.Result after DoWork threw would throw again, so Result
        ' is read only when Error is Nothing.
        If e.Error Is Nothing AndAlso e.Result Then
            lblLockTime.Text = "Locked in " & SD.TUNER.LockTime & " ms"
            ' The PL code found by the scan is copied only when Auto PL is checked and the code is
            ' nonzero.
            If chkFindAutoPL.Checked And SD.TUNER.PLS > 0 Then nPLCode.Value = SD.TUNER.PLS
            TransponderLocked()
        Else
            ' The tuner is marked unlocked, so the monitor's Lock reading and the Activated
            ' handler stop treating the old transponder as current.
            SD.TUNER.Lock = False
            lblLockTime.Text = "No carrier found."
        End If
    End Sub

    ''' <summary>
    ''' A click on the page takes the locked transponder as the one to search.
    ''' </summary>
    Private Sub tabBLScan_Click(sender As Object, e As EventArgs) Handles tabBLScan.Click
        If Not SD.TUNER.Lock Then Exit Sub
        ' Dividing by K(1) turns the tuner's frequency back into the unit that nSearchFreq uses.
        ' NumericUpDown.Value throws if the result falls outside the control's Minimum to Maximum.
        nSearchFreq.Value = SD.TUNER.Freq / K(1)
        cSearchPol.SelectedIndex = SD.TUNER.Pol
    End Sub

    Private Sub cPLMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cPLMode.SelectedIndexChanged
        ' With AndAlso, the capabilities are not queried at all unless IsPro.
        If IsPro AndAlso (GetCaps() And CAPS.CAPS_PLSSEL) <> 0 Then
            lblLockTime.Text = "PLSSel " & cPLMode.Text & ": " & PLSSel(cPLMode.SelectedIndex, CInt(nPLCode.Value))
        End If
    End Sub

    Private Sub btnSetCh_Click(sender As Object, e As EventArgs) Handles btnSetCh.Click
        ' Zero stands for "nothing entered".
        If nTuneFreq.Value = 0 Then
            lblLockTimeDT.Text = "Enter the frequency to tune."
            Exit Sub
        End If
        ' The symbol rate is scaled with K like the blind-scan values, while the frequency goes as
        ' entered. The combo indices are passed as the tuner's parameter values, so each combo's
        ' item order must follow those values.
        Dim t As New SetChannelParams With {.SetFreq = nTuneFreq.Value, .SetPol = cTunePol.SelectedIndex, .SetSR = K(nTuneSR.Value),
            .SetFEC = cTuneFEC.SelectedIndex, .SetMod = cTuneMod.SelectedIndex, .SetInv = cTuneInversion.SelectedIndex,
            .SetPilot = cTunePilot.SelectedIndex, .SetROff = cTuneRollOff.SelectedIndex}
        Dim clock As Stopwatch = Stopwatch.StartNew
        Dim r As enumTunerResult = SetChannelFunc(t, False, True)
        ' FREQ_ALREADY_SET counts as a success, the same as OK.
        If r = enumTunerResult.OK Or r = enumTunerResult.FREQ_ALREADY_SET Then
            ' The lock time measured here is the duration of the SetChannelFunc call.
            SD.TUNER.LockTime = clock.ElapsedMilliseconds
            lblLockTimeDT.Text = "Locked in " & SD.TUNER.LockTime & " ms"
            TransponderLocked()
        Else
            SD.TUNER.Lock = False
            ' TUNER_FAILED reads "No lock."; any other result is shown by its enum name.
            lblLockTimeDT.Text = If(r = enumTunerResult.TUNER_FAILED, "No lock.", r.ToString)
            SetTransponderInfo("-")
        End If
    End Sub

    Private Sub nTuneFreq_LostFocus(sender As Object, e As EventArgs) Handles nTuneFreq.LostFocus
        ' Only the colour marks an invalid frequency; the value itself is kept.
        nTuneFreq.ForeColor = If(IsValidFreq(nTuneFreq.Value, False), SystemColors.WindowText, Color.Red)
    End Sub

    ''' <summary>
    ''' Adds the DT mode's transponder without a lock ("forced").
    ''' </summary>
    Private Sub btnAddToFav_Click(sender As Object, e As EventArgs) Handles btnAddToFav.Click
        ' Fields not set here keep their defaults. The satellite is the current profile's.
        AddToFavorites(New SEARCH_RESULT_PLUS With {.Freq = nTuneFreq.Value, .Pol = cTunePol.SelectedIndex, .SR = K(nTuneSR.Value),
            .ModType = cTuneMod.SelectedIndex, .FEC = cTuneFEC.SelectedIndex, .Inversion = cTuneInversion.SelectedIndex,
            .Pilot = cTunePilot.SelectedIndex, .RollOff = cTuneRollOff.SelectedIndex, .SatID = SD.PROFILE.SATID})
    End Sub

    Private Sub AddToFavoritesListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToFavoritesListToolStripMenuItem.Click
        Dim output As String = ""
        ' When the check fails, output receives the text that the message box shows.
        If fMain.CheckBasics(output) Then
            AddToFavorites(SD.TUNER)
        Else
            MessageBox.Show(output, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub AddToFavorites(tp As SEARCH_RESULT_PLUS)
        ' The same timestamp is stored on the transponder and passed to BD_Save.
        tp.Timestamp = GetTimestampUtc()
        ' The transponder is saved as a one-element array. The Boolean result only chooses the
        ' status text.
        Dim ok As Boolean = BD_Save("Fav", SD.PROFILE.ProfileID, SD.PROFILE.SATID, tp.Timestamp, 0, {tp})
        lbl_status.Text = If(ok, "Added to favorites: ", "Not added to favorites: ") & Freq(tp.Freq, True) & " " & Pol(tp.Pol)
    End Sub

#End Region

#Region "Signal monitor"

    ''' <summary>
    ''' Reads the signal once a second (not while a blind scan holds the tuner) until cancelled.
    ''' </summary>
    Private Sub work_controlsRefresh_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles work_controlsRefresh.DoWork
        ' Cancellation is checked once per pass, so stopping can take up to about a second.
        Do Until work_controlsRefresh.CancellationPending
            ' While the device is missing or off, or a blind scan is running, nothing is read or
            ' reported, but the loop keeps sleeping and checking.
            If SD.DEVICE IsNot Nothing AndAlso SD.DEVICE.isOn AndAlso Not work_blscan.IsBusy Then
                SD.SIGNAL.IsSignalInfo_Supported = GetSignalInfo_Public()
                ' Present simply records whether the signal info call succeeded.
                SD.SIGNAL.Present = SD.SIGNAL.IsSignalInfo_Supported
                ' Locked means a carrier is present and the tuner reports a lock.
                SD.SIGNAL.Lock = SD.SIGNAL.Present And SD.TUNER.Lock
                SD.SIGNAL.SNR = SD.TUNER.SNR
                SD.SIGNAL.BER = SD.TUNER.BER
                SD.SIGNAL.RFLevel = SD.TUNER.RFLevel
                ' The level is 100 + RFLevel, clamped to 0..100. For example, -35 gives 65, -120
                ' gives 0 and 10 gives 100.
                SD.SIGNAL.Level = Math.Max(0, Math.Min(100, 100 + SD.TUNER.RFLevel))
                ' No signal: SD.TUNER still holds the last transponder's readings.
                If Not SD.SIGNAL.Present Then RestartAllSignalStats()
                ' ReportProgress hands the readings to ProgressChanged on the UI thread, where all
                ' the controls are updated.
                work_controlsRefresh.ReportProgress(0)
            End If
            Threading.Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub work_controlsRefresh_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs) Handles work_controlsRefresh.ProgressChanged
        ' A progress report queued before the form closed can still arrive after it is disposed.
        If IsDisposed Then Exit Sub
        Dim s As mod_VARS.Signal = SD.SIGNAL, t As SEARCH_RESULT_PLUS = SD.TUNER
        ' Without a carrier, pre-BER takes the BER value.
        If Not s.Present Then t.preBER = s.BER
        ' m is the margin that mod_DVBfunc.Margin derives from the SNR and the standard,
        ' modulation, FEC and frame type.
        Dim m As Double = mod_DVBfunc.Margin(s.SNR, t.StdType, t.ModType, t.FEC, t.Frame)
        ' The bar shows -log10(BER), clamped to 0..20, and a BER of 0 or less fills it. For
        ' example, 1E-6 gives 6 and 0.5 gives about 0.3.
        Dim berBar = Function(b As Double) If(b <= 0, 20, Math.Max(0, Math.Min(20, -Math.Log10(b))))
        ' Quality scales the margin so that 15 or more gives 100: a margin of 7.5 gives 50, and a
        ' negative margin gives 0. Without a lock it is always 0.
        SD.SIGNAL.Quality = If(s.Lock, Math.Max(0, Math.Min(100, m * 100 / 15)), 0)
        pBarPresent.Value = If(s.Present, 1, 0)
        pBarPresent.Format = If(s.Present, "Carrier", "No carrier")
        pBarLock.Value = If(s.Lock, 1, 0)
        pBarLock.Format = If(s.Lock, "Locked", "No lock")
        pBarLevel.Value = s.Level
        pBarLevel.Format = "Level: " & RFLevel(s.RFLevel, True)
        pBarQuality.Value = SD.SIGNAL.Quality
        pBarQuality.Format = "Quality: " & GetSNRMarginString(m, s.Lock)
        pBarSNR.Value = s.SNR
        pBarSNR.Format = "SNR: " & SNR(s.SNR, True)
        pBarBER.Value = berBar(s.BER)
        pBarBER.Format = "BER: " & BER(s.BER, ProBERStyle)
        pBarPreBER.Value = berBar(t.preBER)
        pBarPreBER.Format = "Pre-BER: " & BER(t.preBER, ProBERStyle)
        pBarPIDFilter.Value = If(s.IsPIDFilterWorking, 1, 0)
        pBarPIDFilter.Format = "TS: " & FormatToSpeed(SD.TS.InputSpeed)
        pBarSync.Value = If(s.IsSyncTS, 1, 0)
        pBarSync.Format = If(s.IsSyncTS, "TS sync", "No TS sync")
        lblTSInfo.Text = "SYNC: " & TS.Filter.SYNC_Counter & ", TEI: " & TS.Filter.TEI_Counter & ", CC: " & TS.Filter.CC_Counter
        ' Only locked readings can raise the maximum SNR.
        If s.Lock And s.SNR > my_snr_chk.max_snr Then my_snr_chk.max_snr = s.SNR
        If my_snr_chk.max_snr > -50 Then lblSignalInfo.Text = "Max SNR: " & SNR(my_snr_chk.max_snr, True)
        If SignalGraphCreated Then
            ' x is the time elapsed since tabSignalMon_Enter set StartTimeStamp, when the pane was
            ' created.
            Dim x As Double = GetTimestampUtc() - StartTimeStamp
            ' Curve 0 is SNR and curve 1 is Level, in the order tabSignalMon_Enter added them.
            myPane.CurveList(0).AddPoint(x, s.SNR)
            myPane.CurveList(1).AddPoint(x, s.Level)
            ' AxisChange rescales the axes to the new points; Invalidate then queues a repaint.
            SignalMonGraph.AxisChange()
            SignalMonGraph.Invalidate()
        End If
    End Sub

    Private Sub work_controlsRefresh_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles work_controlsRefresh.RunWorkerCompleted
        ' Only errors are reported; a cancelled loop ends quietly.
        If e.Error IsNot Nothing Then D("work_controlsRefresh: " & e.Error.Message, DebugType.ShowError)
    End Sub

    Private Sub tabSignalMon_Enter(sender As Object, e As EventArgs) Handles tabSignalMon.Enter
        ' The pane is built once, on the first visit to the tab and only when the option is on.
        ' Until then, no points are recorded.
        If SignalGraphCreated Or Not ShowSignalMonitor Then Exit Sub
        myPane = SignalMonGraph.GraphPane
        myPane.Title.Text = "Signal Monitor"
        myPane.XAxis.Title.Text = "Time (s)"
        myPane.YAxis.Title.Text = "SNR (dB) / Level (%)"
        myPane.AddCurve("SNR", New PointPairList, Color.Blue, SymbolType.None)
        myPane.AddCurve("Level", New PointPairList, Color.Green, SymbolType.None)
        ' The graph's time axis counts from this moment.
        StartTimeStamp = GetTimestampUtc()
        SignalGraphCreated = True
    End Sub

    Private Function SignalMonGraph_PointValueEvent(sender As ZedGraphControl, pane As GraphPane, curve As CurveItem, iPt As Integer) As String Handles SignalMonGraph.PointValueEvent
        ' The tooltip reads, for example, "SNR: 12.3 @ 45 s".
        Return curve.Label.Text & ": " & curve.Points(iPt).Y.ToString("0.0") & " @ " & curve.Points(iPt).X & " s"
    End Function

#End Region

#Region "IQ"

    Sub CreateIQGraph()
        myIQPane = IQGraph.GraphPane
        ' Clearing the curves leaves exactly one curve after this method, which is the one
        ' AddIQPoint writes to as CurveList(0).
        myIQPane.CurveList.Clear()
        myIQPane.Title.Text = "IQ"
        For Each a As Axis In New Axis() {myIQPane.XAxis, myIQPane.YAxis}
            ' The fixed range -128..128 fits the bytes once 128 is subtracted.
            a.Scale.Min = -128
            a.Scale.Max = 128
        Next
        ' Only symbols are drawn, with the line hidden, giving a scatter plot.
        myIQPane.AddCurve("IQ", New PointPairList, Color.Blue, SymbolType.Circle).Line.IsVisible = False
        IQGraph.AxisChange()
        IQGraph.Invalidate()
    End Sub

    Sub AddIQPoint(graph As ZedGraphControl, I As Integer, Q As Integer)
        ' Needs the graph to already have a curve, as CreateIQGraph provides for IQGraph.
        graph.GraphPane.CurveList(0).AddPoint(I, Q)
    End Sub

    ''' <summary>
    ''' Plots the tuner's IQ points: I and Q bytes interleaved, 128 being zero.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' 1024 bytes hold 512 I/Q pairs, the count requested from IQScan.
        Dim iq As New IQStruc With {.IQArray = New Byte(1023) {}}
        ' The plot is cleared before the scan, so a failed scan leaves it empty.
        CreateIQGraph()
        If Not IQScan(0, iq, 512) Then
            lbl_status.Text = "IQ scan failed."
            Exit Sub
        End If
        ' Walks the pairs (0,1), (2,3) and so on. For example, bytes 200 and 60 give the point
        ' (72, -68).
        For i As Integer = 0 To iq.IQArray.Length - 2 Step 2
            AddIQPoint(IQGraph, iq.IQArray(i) - 128, iq.IQArray(i + 1) - 128)
        Next
        IQGraph.AxisChange()
        ' Refresh repaints at once, where Invalidate would only queue a repaint.
        IQGraph.Refresh()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CreateIQGraph()
    End Sub

#End Region

#Region "TS analysis"

    ''' <summary>
    ''' Analyses a .ts file, or with "" the tuned stream (started here if it is not running), on
    ''' work_tsa with a new analysis that keeps the options' table settings.
    ''' </summary>
    Sub ScanTS(file As String)
        ' While busy, the request is ignored and ts_source keeps the previous source.
        If work_tsa.IsBusy Then Exit Sub
        ts_source = file
        tree_ts.Nodes.Clear()
        tTSAnalyzer.Text = "TSA ( ... )"
        ' The flag is cleared while the analyzer is replaced and set again only for a live scan.
        TS.TSAnalyzerFLAG = False
        ' The new analyzer copies the old one's table flags; the old object is read before the
        ' assignment replaces it.
        mod_VARS.TSA = New TSAnalyzer.TSA With {.TSA_set_table_flags = mod_VARS.TSA.TSA_set_table_flags}
        If file = "" Then
            TS.TSAnalyzerFLAG = True
            ' The stream is started only when no PID filter is already set.
            If Not SD.SIGNAL.IsSetPIDFilter Then TS.StartStream(True)
        End If
        ' The file name, or "", reaches DoWork as e.Argument.
        work_tsa.RunWorkerAsync(file)
    End Sub

    Sub LoadTSFile()
        Using dlg As New OpenFileDialog With {.Filter = "Transport stream (*.ts)|*.ts|All files (*.*)|*.*", .InitialDirectory = SD.PATH.WorkDir}
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then ScanTS(dlg.FileName)
        End Using
    End Sub

    Private Sub work_tsa_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles work_tsa.DoWork
        Dim working As TSAnalyzer.mStructures.tsa_status = TSAnalyzer.mStructures.tsa_status.working
        If e.Argument <> "" Then
            ' The file is read in 188-byte transport stream packets. A short read ends the loop,
            ' so a trailing partial packet is skipped: a 1000-byte file gives 5 packets, and 60
            ' bytes are ignored.
            Using fs As IO.FileStream = IO.File.OpenRead(e.Argument)
                Dim pk(187) As Byte
                ' Each pass reads a packet first, then feeds it, then checks for cancellation. The
                ' loop also stops once SetData no longer returns working.
                Do While fs.Read(pk, 0, 188) = 188 AndAlso mod_VARS.TSA.SetData(pk, False) = working AndAlso Not work_tsa.CancellationPending
                Loop
            End Using
        Else
            ' For a live stream, this worker only waits and feeds no packets itself.
            Dim clock As Stopwatch = Stopwatch.StartNew
            ' The wait is checked every 200 ms. It ends when the analyzer stops working, the flag
            ' is cleared, 30 seconds pass or a cancel arrives.
            Do While mod_VARS.TSA.Status = working AndAlso TS.TSAnalyzerFLAG AndAlso clock.ElapsedMilliseconds < 30000 AndAlso Not work_tsa.CancellationPending
                Threading.Thread.Sleep(200)
            Loop
            ' The flag is cleared whatever ended the wait.
            TS.TSAnalyzerFLAG = False
        End If
        ' The service list is returned however the loop ended, so a timeout or cancel yields what
        ' was found so far.
        e.Result = mod_VARS.TSA.Services
    End Sub

    ''' <summary>
    ''' One node per service, named "SRV" and its SID with the service in Tag, holding its PIDs.
    ''' </summary>
    Private Sub work_tsa_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles work_tsa.RunWorkerCompleted
        If IsDisposed Then Exit Sub
        If e.Error IsNot Nothing Then
            lbl_status.Text = "TSA: " & e.Error.Message
            Exit Sub
        End If
        Dim list As List(Of TSAnalyzer.mStructures.dvb_service) = e.Result
        ' BeginUpdate holds back redrawing while the nodes are added.
        tree_ts.BeginUpdate()
        For Each s In list
            ' Image 4 marks services with a video PID and image 14 all others.
            Dim img As Integer = If(s.VPID > 0, 4, 14)
            ' The node text is the name and provider, or "Service " and the SID when there is no
            ' name. TreeNodeCollection accepts duplicate keys, so repeated SIDs each get a node.
            Dim n As TreeNode = tree_ts.Nodes.Add("SRV" & s.SID, If(s.ServName = "", "Service " & s.SID, s.ServName & " (" & s.ServProv & ")"), img, img)
            n.Tag = s
            ' Every service gets these five detail lines, then one line per audio PID.
            For Each d As String In {"Service ID: " & s.SID, "PMT PID: " & s.PMT_PID, "PCR PID: " & s.PCR_PID, "Video PID: " & s.VPID, "TS ID: " & s.TID}
                n.Nodes.Add(d)
            Next
            For Each a In s.APID_LST
                n.Nodes.Add("Audio PID: " & a.A_PID & If(a.A_LNG <> "", " (" & a.A_LNG & ")", ""))
            Next
        Next
        tree_ts.EndUpdate()
        ' PAT counts every service, PMT those with a PCR PID above 0, and SDT those with a name.
        ' ScanTS has already emptied the tree.
        lbl_pat.Text = "PAT (" & list.Count & ")"
        lbl_pmt.Text = "PMT (" & list.Where(Function(s) s.PCR_PID > 0).Count & ")"
        lbl_sdt.Text = "SDT (" & list.Where(Function(s) s.ServName <> "").Count & ")"
        tTSAnalyzer.Text = "TSA ( " & list.Count & " )"
        lbl_status.Text = "TSA: " & list.Count & " services in " & If(ts_source = "", Freq(SD.TUNER.Freq, True), ts_source)
    End Sub

    Private Sub ReScanTSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReScanTSToolStripMenuItem.Click
        ' An empty source repeats the live stream analysis.
        ScanTS(ts_source)
    End Sub

    Private Sub tree_ts_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tree_ts.AfterSelect
        lbl_status.Text = e.Node.Text
    End Sub

    ''' <summary>
    ''' A right click selects the node under the mouse, which the popup menu then acts on.
    ''' </summary>
    Private Sub tree_ts_MouseClick(sender As Object, e As MouseEventArgs) Handles tree_ts.MouseClick
        ' Without this, the popup's commands would act on whichever node was selected before.
        If e.Button = MouseButtons.Right Then tree_ts.SelectedNode = tree_ts.GetNodeAt(e.Location)
    End Sub

    Private Sub CopyToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        If tree_ts.SelectedNode IsNot Nothing Then Clipboard.SetText(tree_ts.SelectedNode.Text)
    End Sub

    ''' <summary>
    ''' The root items and, tab-indented, what is expanded below them.
    ''' </summary>
    Private Sub CopyRootItemsToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyRootItemsToClipboardToolStripMenuItem.Click
        Dim sb As New System.Text.StringBuilder
        ' The delegate is declared first, so the lambda can call itself for nested nodes.
        Dim add As Action(Of TreeNodeCollection, String) = Nothing
        add = Sub(nodes, indent)
                  For Each n As TreeNode In nodes
                      sb.AppendLine(indent & n.Text)
                      ' Children of collapsed nodes are left out.
                      If n.IsExpanded Then add(n.Nodes, indent & vbTab)
                  Next
              End Sub
        add(tree_ts.Nodes, "")
        ' Clipboard.SetText does not accept an empty string, hence the length check.
        If sb.Length > 0 Then Clipboard.SetText(sb.ToString)
    End Sub

    ''' <summary>
    ''' A VDR channels.conf line: name;provider:freq:parameters:source:SR:VPID+PCR:APIDs:TPID:CA:SID:NID:TID:RID.
    ''' </summary>
    Private Sub CopyWithVDRFormatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyWithVDRFormatToolStripMenuItem.Click
        ' This expects a root (service) node, whose Tag holds the dvb_service.
        Dim s As TSAnalyzer.mStructures.dvb_service = tree_ts.SelectedNode.Tag, t As SEARCH_RESULT_PLUS = SD.TUNER
        ' Gives, for example, "101=eng,102" for two audio PIDs where only the first has a
        ' language.
        Dim apids As String = String.Join(",", s.APID_LST.Select(Function(a) a.A_PID & If(a.A_LNG <> "", "=" & a.A_LNG, "")))
        ' The PCR PID is appended with "+" only when it differs from the video PID: VPID 101 with
        ' PCR 101 gives "101", and with PCR 8190 gives "101+8190". "S1" marks DVB-S2 and "S0" any
        ' other standard.
        Clipboard.SetText(s.ServName & ";" & s.ServProv & ":" & Freq(t.Freq, False, False) & ":" & Pol(t.Pol).Substring(0, 1).ToLower &
            "S" & If(t.StdType = STD_TYPE.STD_DVBS2, 1, 0) & ":S" & SD.PROFILE.SATORB & ":" & SR(t.SR, False, False) & ":" &
            s.VPID & If(s.PCR_PID <> s.VPID, "+" & s.PCR_PID, "") & ":" & apids & ":0:0:" & s.SID & ":0:" & s.TID & ":0")
    End Sub

    Private Sub JustStreamThisServiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JustStreamThisServiceToolStripMenuItem.Click
        ' The service is added to the current filter; going back to the full stream is left to
        ' "stream all".
        TS.Filter.Add_Service(tree_ts.SelectedNode.Tag)
        StreamAlldefaultToolStripMenuItem.Enabled = True
        lbl_status.Text = "PID filter: " & tree_ts.SelectedNode.Text & " added."
    End Sub

    Private Sub StreamAlldefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StreamAlldefaultToolStripMenuItem.Click
        TS.Filter.Reset(cls_PIDFiltering.enumReset.FILTERS_TO_DEFAULT, "Reset filter (SA)")
        StreamAlldefaultToolStripMenuItem.Enabled = False
        lbl_status.Text = "PID filter: full TS."
    End Sub

    Private Sub TSASettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TSASettingsToolStripMenuItem.Click
        ' The options window opens with fMain as owner if it is not already shown.
        If Not fOptions.Visible Then fOptions.Show(fMain)
        ' Node index 4 is a fixed position in the options tree, so reordering that tree changes
        ' the page this opens.
        fOptions.tree.SelectedNode = fOptions.tree.Nodes(4)
    End Sub

#End Region

#Region "TS Grabber / players"

    ''' <summary>
    ''' Records the stream, as the PID filter passes it, into a .ts file in the data folder; a
    ''' second click stops and keeps the file.
    ''' </summary>
    Private Sub TSGrabberToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TSGrabberToolStripMenuItem.Click
        Dim output As String = ""
        ' A running recording is stopped by the same item that started it.
        If TS.RecordFLAG <> RecordingMode.Off Then
            TS.RecordFileFunc(False, TS.RecFile, True)
            lbl_status.Text = "TS Grabber: " & TS.RecPackets & " packets in " & TS.RecFile
        ElseIf Not fMain.CheckBasics(output) Then
            MessageBox.Show(output, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The name is "EBSpro_" followed by frequency, polarisation letter, "_", local time
            ' and ".ts". LimpiarCadenaEx is applied to the name only, not to the folder.
            Dim file As String = SD.PATH.WorkDir & LimpiarCadenaEx("EBSpro_" & Freq(SD.TUNER.Freq, False, False) & Pol(SD.TUNER.Pol).Substring(0, 1) & "_" & GetLocalTimeFromUtcTimestamp(GetTimestampUtc()) & ".ts")
            If Not SD.SIGNAL.IsSetPIDFilter Then TS.StartStream(True)
            ' A result of 0 is treated as started; otherwise the status text is left unchanged.
            If TS.RecordFileFunc(True, file) = 0 Then lbl_status.Text = "TS Grabber recording: " & file
        End If
        ' The check mark is taken from the real recording state, so a failed start leaves it
        ' unchecked.
        TSGrabberToolStripMenuItem.Checked = TS.RecordFLAG <> RecordingMode.Off
    End Sub

    ''' <summary>
    ''' Records only the selected service's PIDs.
    ''' </summary>
    Private Sub SendToTSGrabberPIDRecorderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendToTSGrabberPIDRecorderToolStripMenuItem.Click
        ' The reset followed by an add leaves only this service in the filter.
        TS.Filter.Reset(cls_PIDFiltering.enumReset.FILTERS_TO_DEFAULT, "TS Grabber (SA)")
        TS.Filter.Add_Service(tree_ts.SelectedNode.Tag)
        StreamAlldefaultToolStripMenuItem.Enabled = True
        ' Starts recording only if none is running; a running recording continues under the new
        ' filter.
        If TS.RecordFLAG = RecordingMode.Off Then TSGrabberToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub PlayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayToolStripMenuItem1.Click, PlayToolStripMenuItem2.Click,
            PlayToolStripMenuItem3.Click, PlayToolStripMenuItem4.Click, PlayToolStripMenuItem5.Click
        ' The player number is the last character of the item's name, so "PlayToolStripMenuItem3"
        ' gives "Player 3". This relies on single-digit name endings.
        fMain.PlayInter("Player " & CType(sender, ToolStripMenuItem).Name.Last, SD.TUNER, fMain.TuningEnabled.OFF_)
    End Sub

#End Region

End Class
