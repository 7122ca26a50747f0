''' <summary>
''' The main window: starts the program (settings, database, tuner, profiles), blind-scans the
''' selected profile's range into lstBLScan and opens the other screens.
''' </summary>
Public Class fMain

    ''' <summary>
    ''' The stream the internal player reads (PlayInter "internal").
    ''' </summary>
    Public vlc_memorystream As IO.Stream

    ''' <summary>
    ''' Whether the last blind scan was stopped (read in DoWork: the worker's CancellationPending is
    ''' cleared before RunWorkerCompleted).
    ''' </summary>
    Private BLScanStopped As Boolean

    Public Enum TuningEnabled
        OFF_
        ON_
    End Enum

    ''' <summary>
    ''' In the order of the options' RF colour scheme combo.
    ''' </summary>
    Public Enum RFSchemeEnum
        Dark
        Light
    End Enum

    Private Sub fMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The data folder is the program's Settings folder unless the options moved it (registry).
        SD.PATH.Software = AppDomain.CurrentDomain.BaseDirectory
        SD.PATH.WorkDir = regedit.read_reg(SD.PATH.Software)
        If SD.PATH.WorkDir = "" Then SD.PATH.WorkDir = IO.Path.Combine(SD.PATH.Software, "Settings") & IO.Path.DirectorySeparatorChar
        SD.PATH.ConfigFile = SD.PATH.WorkDir & "EBSpro.ini"
        SD.PATH.Profiles = SD.PATH.WorkDir & "Profiles" & IO.Path.DirectorySeparatorChar
        lblstatus.Text = "Loading settings ..."
        IniConfig.Load(SD.PATH.ConfigFile)
        IniStreamReader.Load(SD.PATH.Software & "StreamReader.ini")
        LoadURLS(IO.Path.Combine(SD.PATH.Software, "Settings", "URLs.ini"))
        LoadSettings()
        lblstatus.Text = "Opening database ..."
        Dim db As String = SD.PATH.WorkDir & "EBSpro.db"
        ' BD_Start's recovery leaves this marker for the next start.
        If IO.File.Exists(SD.PATH.WorkDir & "db.delete") Then IO.File.Delete(db) : IO.File.Delete(SD.PATH.WorkDir & "db.delete")
        If Conn.State <> ConnectionState.Open Then BD_Start(db)
        For Each t As String In {TableName, "Fav", "BlackList"}
            BD_Create(t)
        Next
        lblstatus.Text = "Starting device ..."
        StartDevice()
        GetProfiles(False, IniConfig.GetKeyValue("Misc", "Sort_Profiles", 0) = "1")
        GetSatList()
        If IniConfig.GetKeyValue("Misc", "Mobile", 0) = "1" AndAlso IsPro Then wskListen.Listen(CInt(IniConfig.GetKeyValue("Misc", "MobilePort", 8080)))
        lblstatus.Text = If(SD.DEVICE IsNot Nothing AndAlso SD.DEVICE.isOn, "Device: " & SD.DEVICE.name, "No device started.") & " | Profiles: " & cGlobalProfiles.Items.Count
    End Sub

    ''' <summary>
    ''' The settings this window and the lists use before the options screen is ever opened.
    ''' </summary>
    Private Sub LoadSettings()
        Dim clr = Function(key As String, d As Color) Color.FromArgb(CInt(IniConfig.GetKeyValue("BlindScan", key, d.ToArgb)))
        TPNewClr = clr("ColorTPNew", Color.Green)
        TPOldClr = clr("ColorTPOld", Color.Black)
        TPBackColor = clr("ColorTPBackColor", Color.White)
        SF1H_color = clr("ColorSF1H", Color.Orange)
        SF24H_color = clr("ColorSF24H", Color.Yellow)
        BlackListClr = clr("ColorBlackList", Color.Gray)
        DblClickAction = CInt(IniConfig.GetKeyValue("BlindScan", "DoubleClickAction", 0))
        DblClickActionService = CInt(IniConfig.GetKeyValue("BlindScan", "DoubleClickActionService", 0))
        RO.ChkDupTP_Precision = CULng(IniConfig.GetKeyValue("BlindScan", "DupTP", 1000))
        CopyPattern_Sample = IniConfig.GetKeyValue("General", "CopyPattern", "").Replace("{crlf}", vbCrLf)
        LastProfile = IniConfig.GetKeyValue("General", "LastProfile", "")
        pLOFCorrection = CInt(IniConfig.GetKeyValue("LNB", "LOFCorrection", 0))
        SatListFormat = IniConfig.GetKeyValue("Misc", "SatListFormat", "")
        SD.USALS.Latitude = Val(IniConfig.GetKeyValue("USALS", "Lat", 0))
        SD.USALS.Longitude = Val(IniConfig.GetKeyValue("USALS", "Long", 0))
        SD.USALS.LimitToHorizont = CBool(IniConfig.GetKeyValue("USALS", "HorizontLimit", False))
        SD.USALS.LimitToMotorLimits = CBool(IniConfig.GetKeyValue("USALS", "MotorLimit", False))
        SD.USALS.EastLimit = CInt(IniConfig.GetKeyValue("USALS", "EastLimit", 80))
        SD.USALS.WestLimit = CInt(IniConfig.GetKeyValue("USALS", "WestLimit", 80))
        RawDataHandlingToolStripMenuItem.Checked = CBool(IniConfig.GetKeyValue("TSA", "RAW", False))
        SD.SETTINGS.RawHandlingTS = RawDataHandlingToolStripMenuItem.Checked
        SD.FILTERS.Umbral_LastScan = CInt(IniConfig.GetKeyValue("BlindScan", "Umbral_LastScan", 1000))
        SD.FILTERS.Umbral_BlackList = CInt(IniConfig.GetKeyValue("BlindScan", "Umbral_BlackList", 1000))
        Dim lastScan As Boolean = CBool(IniConfig.GetKeyValue("BlindScan", "LastScan", True)), blackList As Boolean = CBool(IniConfig.GetKeyValue("BlindScan", "BlackList", True))
        LastScanToolStripMenuItem.Checked = lastScan
        BlackListToolStripMenuItem.Checked = blackList
        Filters_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Function ProfileIni(name As String) As IniFile
        ProfileIni = New IniFile
        ProfileIni.Load(SD.PATH.Profiles & name & ".ini")
    End Function

    ''' <summary>
    ''' Lists the profile files by name or by satellite position and selects the current (reload)
    ''' or the last used profile, which loads it.
    ''' </summary>
    Public Sub GetProfiles(reload As Boolean, sortBySatID As Boolean)
        Dim sel As String = If(reload, cGlobalProfiles.Text, LastProfile)
        Dim files As String() = If(IO.Directory.Exists(SD.PATH.Profiles), IO.Directory.GetFiles(SD.PATH.Profiles, "*.ini"), New String() {})
        Dim names As List(Of String) = files.Select(Function(p) IO.Path.GetFileNameWithoutExtension(p)).OrderBy(Function(n) n).ToList
        If sortBySatID Then names = names.OrderBy(Function(n) Val(ProfileIni(n).GetKeyValue("LNB", "SatPos", 0))).ToList
        cGlobalProfiles.Items.Clear()
        cGlobalProfiles.Items.AddRange(names.ToArray)
        If names.Count > 0 Then cGlobalProfiles.SelectedIndex = Math.Max(0, names.IndexOf(sel))
    End Sub

    Private Sub cGlobalProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cGlobalProfiles.SelectedIndexChanged
        Dim ini As IniFile = ProfileIni(cGlobalProfiles.Text)
        LastProfile = cGlobalProfiles.Text
        LastProfileItem = cGlobalProfiles.SelectedIndex
        SD.PROFILE.NAME = cGlobalProfiles.Text
        SD.PROFILE.ProfileID = CLng(ini.GetKeyValue("Profile", "ProfileID", 0))
        SD.PROFILE.SATNAME = ini.GetKeyValue("Profile", "SatName", "")
        SD.PROFILE.SATORB = ini.GetKeyValue("Profile", "SatOrb", "")
        SD.PROFILE.SATID = ini.GetKeyValue("LNB", "SatPos", "")
        SD.LNB.TYPE = CInt(ini.GetKeyValue("LNB", "Type", 0))
        SD.LNB.TONE_22KHZ = CInt(ini.GetKeyValue("LNB", "Tone22KHz", 2))
        nLOF1.Value = CDec(ini.GetKeyValue("LNB", "LOF1", 0))
        nLOF2.Value = CDec(ini.GetKeyValue("LNB", "LOF2", 0))
        nLOFSW.Value = CDec(ini.GetKeyValue("LNB", "LOFSW", 0))
        nLOF_ValueChanged(Nothing, Nothing)
        ' The LNB's own range is the default when the profile gives none.
        Dim first, last As Integer, msg As String = ""
        CheckLNBParams_K(SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW, first, last, msg)
        SD.LNB.START_RANGE = CInt(ini.GetKeyValue("LNB", "StartRange", first))
        SD.LNB.STOP_RANGE = CInt(ini.GetKeyValue("LNB", "StopRange", last))
        SD.LNB.START_RFRANGE = CInt(ini.GetKeyValue("LNB", "StartRFRange", SD.LNB.START_RANGE))
        SD.LNB.STOP_RFRANGE = CInt(ini.GetKeyValue("LNB", "StopRFRange", SD.LNB.STOP_RANGE))
        cSatList.SelectedItem = SatItem(ini, SD.PROFILE.NAME)
        lblstatus.Text = "Profile " & SD.PROFILE.NAME & ": " & SD.PROFILE.SATNAME & " " & SD.LNB.START_RANGE & "-" & SD.LNB.STOP_RANGE & " MHz " & msg
        LoadOutput()
    End Sub

    ''' <summary>
    ''' The LOFs are shown in MHz; the tuner gets them in kHz with the options' LOF correction.
    ''' </summary>
    Private Sub nLOF_ValueChanged(sender As Object, e As EventArgs) Handles nLOF1.ValueChanged, nLOF2.ValueChanged, nLOFSW.ValueChanged
        Dim kHz = Function(n As NumericUpDown) CInt(If(n.Value = 0, 0, K(n.Value + pLOFCorrection)))
        SD.LNB.LOF1 = kHz(nLOF1)
        SD.LNB.LOF2 = kHz(nLOF2)
        SD.LNB.LOFSW = kHz(nLOFSW)
    End Sub

    ''' <summary>
    ''' The satellites of the profiles in SatListFormat ({0} name, {1} id, {2} position), limited
    ''' to the horizon and motor limits when the options ask for it; the profile's one selected.
    ''' </summary>
    Public Sub GetSatList()
        cSatList.Items.Clear()
        For Each name As String In cGlobalProfiles.Items
            Dim ini As IniFile = ProfileIni(name), angle As Double
            Dim inSight As Boolean = calc_usals(angle, SatIDtoOrbitalPos(CInt(Val(ini.GetKeyValue("LNB", "SatPos", 0)))), SD.USALS.Latitude, SD.USALS.Longitude) = 0
            If SD.USALS.LimitToHorizont AndAlso Not inSight Then Continue For
            If SD.USALS.LimitToMotorLimits AndAlso (angle > SD.USALS.EastLimit OrElse -angle > SD.USALS.WestLimit) Then Continue For
            If Not cSatList.Items.Contains(SatItem(ini, name)) Then cSatList.Items.Add(SatItem(ini, name))
        Next
        cSatList.SelectedItem = SatItem(ProfileIni(cGlobalProfiles.Text), cGlobalProfiles.Text)
    End Sub

    Private Function SatItem(ini As IniFile, name As String) As String
        Return String.Format(If(SatListFormat = "", "{0} - [{2}]", SatListFormat), ini.GetKeyValue("Profile", "SatName", name), ini.GetKeyValue("LNB", "SatPos", ""), ini.GetKeyValue("Profile", "SatOrb", ""))
    End Function

    ''' <summary>
    ''' Starts a blind scan of the selected profile, or stops the running one. Ends in
    ''' BLScanStatus ScanDone, or Stopped when stopped or refused, as fMultiSat waits for.
    ''' </summary>
    Public Sub btnStartBS_Click(sender As Object, e As EventArgs) Handles btnStartBS.Click
        If work_BLScan.IsBusy Then
            work_BLScan.CancelAsync()
            lblstatus.Text = "Stopping ..."
            Exit Sub
        End If
        Dim why As String = If(SD.DEVICE Is Nothing OrElse Not SD.DEVICE.isOn, "No device started.", If(String.IsNullOrEmpty(SD.PROFILE.NAME), "No profile selected.", ""))
        If why <> "" Then
            lblstatus.Text = why
            BLScanStatus = BLScanStates.Stopped
            Exit Sub
        End If
        BLScan_Busy = True
        BLScanStatus = BLScanStates.DiseqcScanning
        lstBLScan.Items.Clear()
        btnStartBS.Text = "Stop"
        lblstatus.Text = "Scanning " & SD.PROFILE.NAME & " ..."
        work_BLScan.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Each BLScanEx call searches from f to the end of the band; the next one starts past the
    ''' carrier found. Both polarisations are scanned and the transponders found are saved.
    ''' </summary>
    Private Sub work_BLScan_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles work_BLScan.DoWork
        Dim found As New List(Of SEARCH_RESULT_PLUS)
        Dim clock As Stopwatch = Stopwatch.StartNew
        Dim fStop As UInteger = K(SD.LNB.STOP_RANGE)
        bs_req_cnt = 0
        bs_ttl_avg = 0
        For Each pol As POLARIZATION In {POLARIZATION.POL_H, POLARIZATION.POL_V}
            Dim f As UInteger = K(SD.LNB.START_RANGE)
            Do While f < fStop AndAlso Not work_BLScan.CancellationPending
                ' A search stays in one LNB band: the band (LOF) follows the frequency it starts at.
                Dim bandEnd As UInteger = If(f < SD.LNB.LOFSW AndAlso SD.LNB.LOFSW < fStop, CUInt(SD.LNB.LOFSW), fStop)
                Dim res As New SEARCH_RESULT_PLUS, t0 As Long = clock.ElapsedMilliseconds
                Dim ok As Boolean = BLScanFunc(f, bandEnd - f, pol, RO.MinSR, res)
                bs_req_cnt += 1
                bs_ttl_avg += clock.ElapsedMilliseconds - t0
                If Not ok OrElse res.Freq < f Then
                    f = bandEnd
                    Continue Do
                End If
                res.LockTime = clock.ElapsedMilliseconds - t0
                If Not Compare2SearchResults(res, found.ToArray, RO.ChkDupTP_Precision) Then
                    found.Add(res)
                    work_BLScan.ReportProgress(0, found.ToArray)
                End If
                f = res.Freq + Math.Max(res.CW \ 2UI, 1UI)
            Loop
        Next
        If found.Count > 0 Then BD_Save(TableName, SD.PROFILE.ProfileID, SD.PROFILE.SATID, GetTimestampUtc(), clock.ElapsedMilliseconds, found.ToArray)
        BLScanStopped = work_BLScan.CancellationPending
        e.Result = found.Count
    End Sub

    Private Sub work_BLScan_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles work_BLScan.ProgressChanged
        Dim list As SEARCH_RESULT_PLUS() = e.UserState
        LoadToList(list, lstBLScan, enumList_type.normal, True)
        lblstatus.Text = "Scanning " & SD.PROFILE.NAME & ": " & list.Length & " found, last " & Freq(list.Last.Freq, True) & " " & Pol(list.Last.Pol)
    End Sub

    Private Sub work_BLScan_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles work_BLScan.RunWorkerCompleted
        BLScan_Busy = False
        If e.Error Is Nothing AndAlso e.Result > 0 Then LoadOutput()
        btnStartBS.Text = "Start"
        Dim stopped As Boolean = e.Error IsNot Nothing OrElse BLScanStopped
        lblstatus.Text = If(e.Error IsNot Nothing, "Scan failed: " & e.Error.Message, If(stopped, "Scan stopped: ", "Scan done: ") & e.Result & " transponders")
        BLScanStatus = If(stopped, BLScanStates.Stopped, BLScanStates.ScanDone)
    End Sub

    Private Function Tune(tp As SEARCH_RESULT_PLUS) As Boolean
        Dim p As New SetChannelParams With {.SetFreq = tp.Freq, .SetPol = tp.Pol, .SetSR = tp.SR, .SetFEC = tp.FEC, .SetMod = tp.ModType, .SetInv = tp.Inversion, .SetPilot = tp.Pilot, .SetROff = tp.RollOff}
        Dim r As enumTunerResult = SetChannelFunc(p, False, True)
        lblstatus.Text = "Tune " & Freq(tp.Freq, True) & " " & Pol(tp.Pol) & ": " & r.ToString
        Return r = enumTunerResult.OK OrElse r = enumTunerResult.FREQ_ALREADY_SET
    End Function

    ''' <summary>
    ''' Double-clicking a transponder does what the options' double-click action says.
    ''' </summary>
    Private Sub lstBLScan_DoubleClick(sender As Object, e As EventArgs) Handles lstBLScan.DoubleClick
        Dim tp As New SEARCH_RESULT_PLUS
        If Not SelectedTagToSearchResult(lstBLScan, tp) Then Exit Sub
        Select Case DblClickAction
            Case enum_DblClickAction.SA, enum_DblClickAction.SA_TSA
                SA_TabFocus = If(DblClickAction = enum_DblClickAction.SA, enum_SA_TabFocus.Classic, enum_SA_TabFocus.TSA)
                If Tune(tp) Then
                    Menu_Click(SignalAnalyzerToolStripMenuItem, e)
                    fAnalyzer.TransponderLocked()
                End If
            Case enum_DblClickAction.Internal
                PlayInter("internal", tp, TuningEnabled.ON_)
            Case Else
                PlayInter("Player " & (DblClickAction + 1), tp, TuningEnabled.ON_)
        End Select
    End Sub

    ''' <summary>
    ''' False, with the reason in output, when no tuner is started or no signal is locked.
    ''' </summary>
    Public Function CheckBasics(ByRef output As String) As Boolean
        If SD.DEVICE Is Nothing OrElse Not SD.DEVICE.isOn Then
            output = "No device started."
        ElseIf Not (SD.TUNER.Lock OrElse SD.SIGNAL.Lock) Then
            output = "No signal locked: tune or blind-scan a transponder first."
        Else
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills the pattern with the transponder selected in the results list; copies it unless this
    ''' is a preview. False when nothing is selected.
    ''' </summary>
    Public Function CopyPatternR(pattern As String, ByRef result As String, preview As Boolean) As Boolean
        Dim tp As New SEARCH_RESULT_PLUS
        If Not SelectedTagToSearchResult(lstBLScan, tp) Then Return False
        result = GetVars(pattern, tp)
        If Not preview Then Clipboard.SetText(result)
        Return True
    End Function

    ''' <summary>
    ''' Colours the Signal Analyzer's signal graph.
    ''' </summary>
    Public Sub RFScheme(scheme As RFSchemeEnum)
        Dim dark As Boolean = scheme <> RFSchemeEnum.Light
        fAnalyzer.SignalMonGraph.GraphPane.Chart.Fill = New ZedGraph.Fill(If(dark, Color.Black, Color.White))
        fAnalyzer.SignalMonGraph.GraphPane.Fill = New ZedGraph.Fill(If(dark, Color.DimGray, Color.WhiteSmoke))
        fAnalyzer.SignalMonGraph.Invalidate()
    End Sub

    ''' <summary>
    ''' The players' names from the options on the Signal Analyzer's Play menu.
    ''' </summary>
    Public Sub SetPlayerNamesInMenus()
        Dim items As ToolStripMenuItem() = {fAnalyzer.PlayToolStripMenuItem1, fAnalyzer.PlayToolStripMenuItem2, fAnalyzer.PlayToolStripMenuItem3, fAnalyzer.PlayToolStripMenuItem4, fAnalyzer.PlayToolStripMenuItem5}
        For i As Integer = 0 To 4
            Dim name As String = IniConfig.GetKeyValue("Player " & (i + 1), "Name", "")
            items(i).Text = If(name = "", "Player " & (i + 1), name)
        Next
    End Sub

    ''' <summary>
    ''' Creates the internal player once, showing on the Signal Analyzer's video panel. On Unix
    ''' libvlc draws into the X window it is given, under any child window, so it gets the overlay
    ''' that fills the panel (pnlOverVideo) there.
    ''' </summary>
    Public Sub SetupInternalVLC()
        If vlc IsNot Nothing Then Exit Sub
        LibVLCSharp.Shared.Core.Initialize()
        vlc = New LibVLCSharp.Shared.LibVLC()
        vlc_mp = New LibVLCSharp.Shared.MediaPlayer(vlc)
        If Environment.OSVersion.Platform = PlatformID.Unix Then vlc_mp.XWindow = CUInt(fAnalyzer.pnlOverVideo.Handle.ToInt64) Else vlc_mp.Hwnd = fAnalyzer.pnlVideo.Handle
    End Sub

    ''' <summary>
    ''' Plays tp (tuned first with ON_) in the internal player, fed from the stream's memory
    ''' stream, or in player "Player 1" to "Player 5" as the options set it up: started with its
    ''' arguments filled by GetVars, after the network or file output it reads from. While CW/BISS
    ''' management is checked, tp's key stored through fKeys goes to GetVars, whose key options
    ''' the internal player's media takes too.
    ''' </summary>
    Public Sub PlayInter(player As String, tp As SEARCH_RESULT_PLUS, t As TuningEnabled)
        If t = TuningEnabled.ON_ AndAlso Not Tune(tp) Then Exit Sub
        Dim key As String = "", id As String = tp.SatID & "|" & tp.Freq & "|" & Pol(tp.Pol).Substring(0, 1)
        If CWBISSManagementToolStripMenuItem.Checked Then key = fKeys.StoredKey(id)
        If player = "internal" Then
            SetupInternalVLC()
            vlc_memorystream = TS.vlc_ms
            vlc_media = New LibVLCSharp.Shared.Media(vlc, New LibVLCSharp.Shared.StreamMediaInput(vlc_memorystream))
            For Each opt As String In GetVars("", tp, key).Split({" --"}, StringSplitOptions.RemoveEmptyEntries)
                vlc_media.AddOption(":" & opt)
            Next
            vlc_mp.Media = vlc_media
            TS.stream_playing = False
            TS.DirectStreamFLAG = True
            If Not SD.SIGNAL.IsPIDFilterWorking Then TS.StartStream(True)
            lblstatus.Text = "Internal player: " & Freq(tp.Freq, True)
            Exit Sub
        End If
        Dim exe As String = IniConfig.GetKeyValue(player, "Path", "")
        If Not IO.File.Exists(exe) Then
            lblstatus.Text = player & ": no player set up in the options."
            Exit Sub
        End If
        Dim port As Integer = CInt(IniConfig.GetKeyValue("Player", "Port", 7000)), buffer As Integer = CInt(IniConfig.GetKeyValue(player, "BufferLen", 188 * 32))
        If IniConfig.GetKeyValue(player, "NetworkStream", 0) = "1" Then
            Proto = CInt(IniConfig.GetKeyValue(player, "Proto", 1))
            If Proto = 0 Then TS.TCPStreamFunc(True, port, buffer) Else TS.UDPStreamFunc(True, port, buffer)
        End If
        If IniConfig.GetKeyValue(player, "FileStream", 0) = "1" Then TS.RecordFileFunc(True, IniConfig.GetKeyValue(player, "FilePath", SD.PATH.WorkDir & "EBSpro.ts"))
        If IniConfig.GetKeyValue(player, "CloseApp", 1) = "1" Then EXEisRunning(IO.Path.GetFileName(exe), True)
        Process.Start(exe, GetVars(IniConfig.GetKeyValue(player, "Arg", ""), tp, key))
        lblstatus.Text = player & ": " & IniConfig.GetKeyValue(player, "Name", exe)
    End Sub

    Private Sub ShowOnce(f As Form)
        If f.Visible Then f.Activate() Else f.Show(Me)
    End Sub

    Private Sub Menu_Click(sender As Object, e As EventArgs) Handles SignalAnalyzerToolStripMenuItem.Click, ProfilesToolStripMenuItem.Click, OptionsToolStripMenuItem.Click,
            PIDsManagementToolStripMenuItem.Click, PIDStatsToolStripMenuItem.Click, DeviceInfoToolStripMenuItem.Click, RegisterToolStripMenuItem.Click, AVOutputToolStripMenuItem.Click
        Dim output As String = ""
        Select Case True
            Case sender Is SignalAnalyzerToolStripMenuItem
                SetPlayerNamesInMenus()
                RFScheme(CInt(IniConfig.GetKeyValue("RFScan", "ColorScheme", 0)))
                ShowOnce(fAnalyzer)
            Case sender Is ProfilesToolStripMenuItem : ShowOnce(fMultiSat)
            Case sender Is OptionsToolStripMenuItem : ShowOnce(fOptions)
            Case sender Is DeviceInfoToolStripMenuItem : ShowOnce(fDevInfo)
            Case sender Is RegisterToolStripMenuItem : ShowOnce(fBuy)
            Case sender Is AVOutputToolStripMenuItem
                ' fAV moves the playing media to its own window.
                If vlc_media Is Nothing Then lblstatus.Text = "AV output: nothing is playing." Else ShowOnce(fAV)
            Case Not CheckBasics(output) : MessageBox.Show(output, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case sender Is PIDsManagementToolStripMenuItem : ShowOnce(fDVBFilters)
            Case Else : ShowOnce(fPIDs)
        End Select
    End Sub

    Private Sub RawDataHandlingToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles RawDataHandlingToolStripMenuItem.CheckedChanged
        SD.SETTINGS.RawHandlingTS = RawDataHandlingToolStripMenuItem.Checked
        IniConfig.SetKeyValue("TSA", "RAW", CStr(RawDataHandlingToolStripMenuItem.Checked))
        ' The options' box follows, so both places show, and Options Save writes, the same state.
        fOptions.chkRawDataHandlingTS.Checked = RawDataHandlingToolStripMenuItem.Checked
    End Sub

    Private Sub Filters_CheckedChanged(sender As Object, e As EventArgs) Handles LastScanToolStripMenuItem.CheckedChanged, BlackListToolStripMenuItem.CheckedChanged
        SD.FILTERS.LastScan = LastScanToolStripMenuItem.Checked
        SD.FILTERS.BlackList = BlackListToolStripMenuItem.Checked
        IniConfig.SetKeyValue("BlindScan", "LastScan", CStr(SD.FILTERS.LastScan))
        IniConfig.SetKeyValue("BlindScan", "BlackList", CStr(SD.FILTERS.BlackList))
    End Sub

    ''' <summary>
    ''' The profile's Output entries ("<>", favourites, its scans), the newest scan selected.
    ''' </summary>
    Private Sub LoadOutput()
        Dim items As ComboBoxItem() = Nothing
        If BD_LoadReportsList(SD.PROFILE.ProfileID, SD.PROFILE.SATID, items) Then LoadToComboBox(items, cOutput, If(IsNumeric(items.Last.Value), -1, 0))
    End Sub

    ''' <summary>
    ''' Lists the chosen entry with the profile's blacklist: nothing, the favourites or a scan
    ''' (coloured against the scan before it).
    ''' </summary>
    Private Sub cOutput_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cOutput.SelectedIndexChanged
        Dim v As Object = CType(cOutput.SelectedItem, ComboBoxItem).Value, scan As Boolean = IsNumeric(v), data As SEARCH_RESULT_PLUS() = Nothing
        BD_LoadTransponders("BlackList", SD.PROFILE.ProfileID, SD.PROFILE.SATID, 0, SD.RES.BlackList)
        lstBLScan.Items.Clear()
        If (scan OrElse v = "Fav") AndAlso BD_LoadTransponders(If(scan, TableName, "Fav"), SD.PROFILE.ProfileID, SD.PROFILE.SATID, If(scan, CLng(v), 0), data) Then LoadToList(data, lstBLScan, If(scan, enumList_type.normal, enumList_type.favs), True, True, cOutput)
    End Sub

    ''' <summary>
    ''' The selected transponders onto or off the blacklist, or out of the favourites or the scans
    ''' of the profile (the one shown); the entry is listed again.
    ''' </summary>
    Private Sub ListMenu_Click(sender As Object, e As EventArgs) Handles AddToBlackListToolStripMenuItem.Click, RemoveFromBlackListToolStripMenuItem.Click, RemoveToolStripMenuItem.Click
        Dim items As SEARCH_RESULT_PLUS() = Nothing, n As Integer
        If Not MultiSelectedTagToSearchResult(lstBLScan, items, n) Then Exit Sub
        If sender Is AddToBlackListToolStripMenuItem Then
            BD_Save("BlackList", SD.PROFILE.ProfileID, SD.PROFILE.SATID, GetTimestampUtc(), 0, items)
        Else
            BD_RemoveItems(If(sender Is RemoveToolStripMenuItem, If(IsNumeric(CType(cOutput.SelectedItem, ComboBoxItem).Value), TableName, "Fav"), "BlackList"), items, SD.PROFILE.ProfileID)
        End If
        cOutput_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The mobile link: wskListen (started from the options) hands each client to wskServer.
    ''' </summary>
    Private Sub wskListen_ConnectionRequest(sender As Object, requestID As Integer) Handles wskListen.ConnectionRequest
        wskServer.Accept(requestID)
        lblstatus.Text = "EBSpro Mobile connected."
    End Sub

    Private Sub wskServer_DataArrival(sender As Object, data As String) Handles wskServer.DataArrival
        SendReport(data, True)
    End Sub

    Private Sub fMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        work_BLScan.CancelAsync()
        IniConfig.SetKeyValue("General", "LastProfile", LastProfile)
        IniConfig.Save()
        If SD.DEVICE IsNot Nothing AndAlso SD.DEVICE.isOn Then SD.DEVICE.isOn = Not StopDVB()
    End Sub

End Class
