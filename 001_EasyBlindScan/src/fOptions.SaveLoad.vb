' Moves option values between the options form's controls, the program's shared runtime state (SD,
' RO, TSA and module variables) and the INI store in IniConfig. The Save click runs
' SaveDeviceConfig and copies country and city into SD.USALS. It then calls SaveOptions, which
' copies each control into runtime state, writes matching INI keys and finishes with
' IniConfig.Save. LoadOptions goes the other way through small helpers that pass each control's
' current value as the default, so absent keys change nothing. The remaining handlers keep paired
' controls in step: hemisphere combos and signed coordinate spinners, country and city lists
' feeding coordinates, color swatch buttons, path pickers and a live copy-pattern preview.
Imports EasyBlindScan.IniFile
Imports System.IO

Partial Public Class fOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Country and City must reach SD.USALS before SaveOptions runs, because SaveOptions writes the
    ''' INI keys from SD.USALS rather than from the combos. Latitude and longitude can be copied
    ''' afterwards, since SaveOptions writes those keys straight from nLat and nLong.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveDeviceConfig()

        SD.USALS.Country = cCountryList.Text
        SD.USALS.City = cCityList.Text
        SaveOptions()

        SD.USALS.Longitude = nLong.Value
        SD.USALS.Latitude = nLat.Value

        ' The combo index is cast directly to the enum, so item order must match the enum's
        ' values; LoadOptions fills the combo from Enum.GetNames for that reason.
        fMain.RFScheme(CType(cRFColorScheme.SelectedIndex, fMain.RFSchemeEnum))

        fMain.SetPlayerNamesInMenus()

        ' Hiding rather than closing keeps the form instance and its control values for the next
        ' time it is shown.
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Each setting is usually copied into its runtime variable and also written to the INI. Check
    ''' boxes are stored in one of two forms. CStr(CheckState) writes "0", "1" or "2", while
    ''' CStr(Boolean) writes "True" or "False". LoadChk reads both forms back through CBool.
    ''' </summary>
    Public Sub SaveOptions()
        SD.USALS.LimitToHorizont = chkLimitSatListToHorizont.Checked
        SD.USALS.LimitToMotorLimits = chkMotorLimit.Checked
        SD.USALS.EastLimit = CInt(nLimitEast.Value)
        SD.USALS.WestLimit = CInt(nLimitWest.Value)

        SatListFormat = txtSatListFormat.Text
        IniConfig.SetKeyValue("Misc", "SatListFormat", SatListFormat, "")
        IniConfig.SetKeyValue("Misc", "Mobile", CStr(chkMobile.CheckState), "")
        IniConfig.SetKeyValue("Misc", "MobilePort", CStr(nMobilePort.Value), "")
        IniConfig.SetKeyValue("Misc", "EnableSignalMonitor", CStr(chkEnableSignalMonitor.CheckState), "")
        IniConfig.SetKeyValue("Misc", "EnableTSAnalyzer", CStr(chkEnableTSAnalyzer.CheckState), "")
        IniConfig.SetKeyValue("Misc", "CheckForUpdates", CStr(chkCheckForUpdates.CheckState), "")
        IniConfig.SetKeyValue("Misc", "AutoStartDevice", CStr(chkStartLastDeviceInUse.CheckState), "")
        IniConfig.SetKeyValue("Misc", "EnableWeather", CStr(chkEnableWeather.CheckState), "")
        IniConfig.SetKeyValue("Misc", "Weather_Code", SD.MISC.Weather_Code, "")
        IniConfig.SetKeyValue("Misc", "Weather_Unit", SD.MISC.Weather_Unit, "")
        IniConfig.SetKeyValue("Misc", "Sort_Profiles", CStr(chkProfSortBySatID.CheckState), "")
        IniConfig.SetKeyValue("Misc", "LRasHV", CStr(chkWorkaround_LR_to_HV.CheckState), "")
        IniConfig.SetKeyValue("Misc", "ForceLNBpowerOff", CStr(chkForceLNBpoweroff.CheckState), "")
        SD.SETTINGS.ForceLNBPowerOff = chkForceLNBpoweroff.Checked
        IniConfig.SetKeyValue("Misc", "SmartTune", CStr(chkSmartTune.CheckState), "")
        SD.SETTINGS.SmartTune = chkSmartTune.Checked
        SD.SETTINGS.Workaround_LR_to_HV = chkWorkaround_LR_to_HV.Checked
        SD.SETTINGS.Use18VforMotor = chkForce18V.Checked
        IniConfig.SetKeyValue("Misc", "Force18V", SD.SETTINGS.Use18VforMotor, "")

        ' The stored flag is the inverse of the box: ticking beta versions stores 0, and unticked
        ' stores 1. LoadOptions reads it back the same way, with 1 as the default.
        If chkShowBetaVersions.Checked Then
            Updater_StableOnly = 0
        Else
            Updater_StableOnly = 1
        End If
        IniConfig.SetKeyValue("Misc", "ShowStableVersions", Updater_StableOnly, "")

        ' The raw SelectedIndex is stored. With no selection this is -1, which LoadIdx later
        ' restores as a cleared selection.
        SA_TabFocus = CType(cTabModeSA.SelectedIndex, enum_SA_TabFocus)
        IniConfig.SetKeyValue("Misc", "SA_TabMode", cTabModeSA.SelectedIndex, "")
        ProBERStyle = chkProBER.Checked
        IniConfig.SetKeyValue("Analyzer", "ProBER", CStr(ProBERStyle), "")

        'LNB (USALS)
        pLOFCorrection = CInt(nLOFCorrection.Value)
        IniConfig.SetKeyValue("LNB", "LOFCorrection", CStr(pLOFCorrection), "")

        ' The current culture's decimal separator is swapped for "." so the value reads the same
        ' under any locale. For example, 40,42 under a comma culture is stored as "40.42".
        IniConfig.SetKeyValue("USALS", "Lat", Replace(CStr(nLat.Value), Application.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."), "")
        IniConfig.SetKeyValue("USALS", "Long", Replace(CStr(nLong.Value), Application.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."), "")
        IniConfig.SetKeyValue("USALS", "Country", SD.USALS.Country, "")
        IniConfig.SetKeyValue("USALS", "City", SD.USALS.City, "")
        IniConfig.SetKeyValue("USALS", "HorizontLimit", CStr(SD.USALS.LimitToHorizont), "")
        IniConfig.SetKeyValue("USALS", "MotorLimit", CStr(SD.USALS.LimitToMotorLimits), "")
        IniConfig.SetKeyValue("USALS", "EastLimit", CStr(SD.USALS.EastLimit), "")
        IniConfig.SetKeyValue("USALS", "WestLimit", CStr(SD.USALS.WestLimit), "")

        ' A ticked STAB box gives 0, so USALSmode is False; an unticked box gives 1, so it is
        ' True. LoadOptions maps True back to the SG2100 box and False to the STAB box.
        SD.USALS.USALSmode = CBool(If(chkUseSTAB_USALS.Checked, 0, 1))
        IniConfig.SetKeyValue("USALS", "Mode", CStr(SD.USALS.USALSmode), "")

        RotorSpeed13V = CDbl(nRotorSpeed13V.Value)
        RotorSpeed18V = CDbl(nRotorSpeed18V.Value)
        IniConfig.SetKeyValue("USALS", "RotorSpeed13V", CStr(RotorSpeed13V), "")
        IniConfig.SetKeyValue("USALS", "RotorSpeed18V", CStr(RotorSpeed18V), "")

        DISEQC1X_REPEATS = CInt(nDiseqc1XRepeats.Value)
        IniConfig.SetKeyValue("DiSEqC", "Repeats", CStr(DISEQC1X_REPEATS), "")

        ' In VB, comparing a string to vbNullString is also true for an empty string, so both
        ' Nothing and "" skip SavePlayer.
        If Not lastPlayerItem = vbNullString Then
            SavePlayer(lastPlayerItem)
        End If

        ' The color buttons act as swatches; their BackColor is edited by the color-dialog
        ' handlers below and is taken as the chosen color here.
        TPNewClr = btnColorNew.BackColor
        TPOldClr = btnColorOld.BackColor
        TPBackColor = btnBackColorList.BackColor
        SF1H_color = btnSF1H.BackColor
        SF24H_color = btnSF24H.BackColor
        BlackListClr = btnBlackListColor.BackColor

        SD.SETTINGS.BLScanMode = CType(cBSMode.SelectedIndex, BLScanMode)
        IniConfig.SetKeyValue("BlindScan", "BLScanEngine", CStr(SD.SETTINGS.BLScanMode), "")

        SD.FILTERS.Umbral_BlackList = CInt(nBlackList_Umbral.Value)
        SD.FILTERS.Umbral_LastScan = CInt(nLastScan_Umbral.Value)
        SD.FILTERS.Umbral_SatFeeds = CInt(nSF_Umbral.Value)
        IniConfig.SetKeyValue("BlindScan", "Umbral_BlackList", CStr(SD.FILTERS.Umbral_BlackList), "")
        IniConfig.SetKeyValue("BlindScan", "Umbral_SatFeeds", CStr(SD.FILTERS.Umbral_SatFeeds), "")
        IniConfig.SetKeyValue("BlindScan", "Umbral_LastScan", CStr(SD.FILTERS.Umbral_LastScan), "")
        ' ToArgb gives a signed 32-bit value, so opaque colors are stored as negative numbers;
        ' opaque white, for instance, is "-1". LoadClr turns these back with Color.FromArgb.
        IniConfig.SetKeyValue("BlindScan", "ColorTPNew", CStr(TPNewClr.ToArgb), "")
        IniConfig.SetKeyValue("BlindScan", "ColorTPOld", CStr(TPOldClr.ToArgb), "")
        IniConfig.SetKeyValue("BlindScan", "ColorTPBackColor", CStr(TPBackColor.ToArgb), "")
        IniConfig.SetKeyValue("BlindScan", "ColorSF1H", CStr(SF1H_color.ToArgb), "")
        IniConfig.SetKeyValue("BlindScan", "ColorSF24H", CStr(SF24H_color.ToArgb), "")
        IniConfig.SetKeyValue("BlindScan", "ColorBlackList", CStr(BlackListClr.ToArgb), "")

        DblClickAction = CType(cDoubleClickBehaviorBSlist.SelectedIndex, enum_DblClickAction)
        IniConfig.SetKeyValue("BlindScan", "DoubleClickAction", cDoubleClickBehaviorBSlist.SelectedIndex, "")
        DblClickActionService = CType(cDefaultTSAPlayer.SelectedIndex, enum_DblClickAction)
        IniConfig.SetKeyValue("BlindScan", "DoubleClickActionService", cDefaultTSAPlayer.SelectedIndex, "")

        IniConfig.SetKeyValue("BlindScan", "AutoSaveTPs", CStr(chkSaveTransponders.CheckState), "")
        IniConfig.SetKeyValue("BlindScan", "Format", CStr(cTPFormat.SelectedIndex), "")
        IniConfig.SetKeyValue("BlindScan", "AutoReportPath", txtSaveTranspondersPath.Text, "")

        bOTFS = chkOTFS.Checked
        OTFS_Val = nOTF_DValue.Value
        OTFS_Inc = nOTF_AutoIncre.Value
        OTFS_Str = nOTF_StartValidVal.Value
        IniConfig.SetKeyValue("BlindScan", "OTFS", CStr(bOTFS), "")
        IniConfig.SetKeyValue("BlindScan", "OTFS_Val", CStr(OTFS_Val), "")
        IniConfig.SetKeyValue("BlindScan", "OTFS_Inc", CStr(OTFS_Inc), "")
        IniConfig.SetKeyValue("BlindScan", "OTFS_Str", CStr(OTFS_Str), "")

        ' Line breaks become the "{crlf}" token so the pattern fits on one INI line; LoadOptions
        ' swaps the token back. The runtime sample keeps the real line breaks.
        IniConfig.SetKeyValue("General", "CopyPattern", txtCopyPattern.Text.Replace(vbCrLf, "{crlf}"), "")
        CopyPattern_Sample = txtCopyPattern.Text

        IniConfig.SetKeyValue("RFScan", "Accurate", CStr(chkAccurateRFScan.CheckState), "")
        IniConfig.SetKeyValue("RFScan", "ColorScheme", CStr(cRFColorScheme.SelectedIndex), "")

        IniConfig.SetKeyValue("BlindScan", "MinCW", CStr(nBSMinCW.Value), "")
        IniConfig.SetKeyValue("BlindScan", "DupTP", CStr(nDupTP_kHz.Value), "")
        IniConfig.SetKeyValue("BlindScan", "AutoScroll", CStr(chkAutoScroll.CheckState), "")
        bAutoScroll = chkAutoScroll.CheckState

        InfoFormat_INI = txtInfoFormat.Text
        IniConfig.SetKeyValue("BlindScan", "InfoFormat", InfoFormat_INI, "")

        ' RO takes the same two control values that were just written under MinCW and DupTP, so
        ' the runtime and stored values agree.
        RO.MinCW = CLng(nBSMinCW.Value)
        RO.ChkDupTP_Precision = CULng(nDupTP_kHz.Value)

        LineWidth = nRFGraphWidth.Value
        IniConfig.SetKeyValue("RFScan", "width", CStr(LineWidth), "")

        AccurateRFScan = chkAccurateRFScan.Checked
        ' No INI key is written for the DiSEqC mode here, and LoadOptions sets this combo from
        ' mod_VARS.DiseqcMode rather than from the INI.
        mod_VARS.DiseqcMode = cDISEQCMode.SelectedIndex

        ' Each table's enable flag and timeout are set in TSA first, and the INI keys below are
        ' then written from those TSA fields.
        TSA.TSA_set_table_flags.PAT = chkScanPAT.Checked
        TSA.TSA_set_table_flags.PAT_timeout = CInt(nTimeoutPAT.Value)

        TSA.TSA_set_table_flags.PMT = chkScanPMT.Checked
        TSA.TSA_set_table_flags.PMT_timeout = CInt(nTimeoutPMT.Value)

        TSA.TSA_set_table_flags.SDT = chkScanSDT.Checked
        TSA.TSA_set_table_flags.SDT_timeout = CInt(nTimeoutSDT.Value)

        TSA.TSA_set_table_flags.CAT = chkScanCAT.Checked
        TSA.TSA_set_table_flags.CAT_timeout = CInt(nTimeoutCAT.Value)

        TSA.TSA_set_table_flags.NIT = chkScanNIT.Checked
        TSA.TSA_set_table_flags.NIT_timeout = CInt(nTimeoutNIT.Value)


        'Guardar en extracto INI propiedades selecionadas
        IniConfig.SetKeyValue("TSA", "PAT", CStr(TSA.TSA_set_table_flags.PAT), "")
        IniConfig.SetKeyValue("TSA", "PMT", CStr(TSA.TSA_set_table_flags.PMT), "")
        IniConfig.SetKeyValue("TSA", "SDT", CStr(TSA.TSA_set_table_flags.SDT), "")
        IniConfig.SetKeyValue("TSA", "CAT", CStr(TSA.TSA_set_table_flags.CAT), "")
        IniConfig.SetKeyValue("TSA", "NIT", CStr(TSA.TSA_set_table_flags.NIT), "")

        IniConfig.SetKeyValue("TSA", "PAT_timeout", CStr(TSA.TSA_set_table_flags.PAT_timeout), "")
        IniConfig.SetKeyValue("TSA", "PMT_timeout", CStr(TSA.TSA_set_table_flags.PMT_timeout), "")
        IniConfig.SetKeyValue("TSA", "SDT_timeout", CStr(TSA.TSA_set_table_flags.SDT_timeout), "")
        IniConfig.SetKeyValue("TSA", "CAT_timeout", CStr(TSA.TSA_set_table_flags.CAT_timeout), "")
        IniConfig.SetKeyValue("TSA", "NIT_timeout", CStr(TSA.TSA_set_table_flags.NIT_timeout), "")

        LoadTSA_onthefly = chkTSAonTheFly.Checked
        LoadTSA_Debug = chkShowDebugNodeTSA.Checked
        IniConfig.SetKeyValue("TSA", "LoadTSA_OnTheFly", CStr(LoadTSA_onthefly), "")
        IniConfig.SetKeyValue("TSA", "TSA_DEBUG", CStr(LoadTSA_Debug), "")

        SD.TS.Combine_FreeCA_And_CA_Descriptor = chkCombineFreeCA_CA_Descriptor.Checked
        IniConfig.SetKeyValue("TSA", "CombineFreeCA_Descriptor", CStr(SD.TS.Combine_FreeCA_And_CA_Descriptor), "")

        SD.TS.IncludePID18 = chkFilterPID18.Checked
        IniConfig.SetKeyValue("TSA", "FilterPID18", CStr(SD.TS.IncludePID18), "")

        ' FakeTune is only written to the INI here; no runtime variable is set from it in this
        ' method.
        IniConfig.SetKeyValue("Misc", "FakeTune", CStr(chkFakeTune.Checked), "")

        IniConfig.SetKeyValue("TSA", "RAW", CStr(chkRawDataHandlingTS.Checked), "")
        ' The main window's menu check mark is kept in step with this box, so both places show the
        ' same raw-handling state.
        fMain.RawDataHandlingToolStripMenuItem.Checked = chkRawDataHandlingTS.Checked
        SD.SETTINGS.RawHandlingTS = chkRawDataHandlingTS.Checked

        ' Every key above is set before this single Save call.
        IniConfig.Save()
    End Sub
    ''' <summary>
    ''' Puts the keys SaveOptions writes back into the panels; a missing key keeps the control's value.
    ''' </summary>
    Public Sub LoadOptions()
        ' Each read passes the control's current value as its default, so missing keys leave
        ' whatever the control already holds.
        txtSatListFormat.Text = IniConfig.GetKeyValue("Misc", "SatListFormat", txtSatListFormat.Text)
        LoadNum(nMobilePort, "Misc", "MobilePort")
        LoadChk(chkMobile, "Misc", "Mobile")
        LoadChk(chkEnableSignalMonitor, "Misc", "EnableSignalMonitor")
        LoadChk(chkEnableTSAnalyzer, "Misc", "EnableTSAnalyzer")
        LoadChk(chkCheckForUpdates, "Misc", "CheckForUpdates")
        LoadChk(chkStartLastDeviceInUse, "Misc", "AutoStartDevice")
        LoadChk(chkEnableWeather, "Misc", "EnableWeather")
        SD.MISC.Weather_Code = IniConfig.GetKeyValue("Misc", "Weather_Code", SD.MISC.Weather_Code)
        SD.MISC.Weather_Unit = CInt(IniConfig.GetKeyValue("Misc", "Weather_Unit", SD.MISC.Weather_Unit))
        LoadChk(chkProfSortBySatID, "Misc", "Sort_Profiles")
        LoadChk(chkWorkaround_LR_to_HV, "Misc", "LRasHV")
        LoadChk(chkForceLNBpoweroff, "Misc", "ForceLNBpowerOff")
        LoadChk(chkSmartTune, "Misc", "SmartTune")
        LoadChk(chkForce18V, "Misc", "Force18V")
        ' A stored 0 means beta versions are shown, which inverts the flag written by SaveOptions.
        ' The default of 1 leaves the box unticked.
        chkShowBetaVersions.Checked = (CInt(IniConfig.GetKeyValue("Misc", "ShowStableVersions", 1)) = 0)
        LoadIdx(cTabModeSA, "Misc", "SA_TabMode")
        LoadChk(chkFakeTune, "Misc", "FakeTune")
        LoadChk(chkProBER, "Analyzer", "ProBER")
        LoadNum(nLOFCorrection, "LNB", "LOFCorrection")

        ' Lat/Long are read into SD.USALS at the start (fMain); fOptions_Load copies them into nLat/nLong.
        SD.USALS.Country = IniConfig.GetKeyValue("USALS", "Country", SD.USALS.Country)
        SD.USALS.City = IniConfig.GetKeyValue("USALS", "City", SD.USALS.City)
        ' The city array is filled only once. If it is still empty afterwards, both combos are
        ' left unfilled.
        If CityList_Arr.Count = 0 Then LoadCityListToArray()
        If CityList_Arr.Count > 0 Then
            ' The city box is filled after the country box, from whatever country ended up
            ' selected. If filling the country box raises its SelectedIndexChanged, the city box
            ' is first loaded with "Undefined". The next call runs afterwards, so the saved city
            ' ends up selected.
            LoadCountryListToComboBox(cCountryList, SD.USALS.Country)
            LoadCityListToComboBox(cCityList, cCountryList.Text, SD.USALS.City)
        End If
        LoadChk(chkLimitSatListToHorizont, "USALS", "HorizontLimit")
        LoadChk(chkMotorLimit, "USALS", "MotorLimit")
        LoadNum(nLimitEast, "USALS", "EastLimit")
        LoadNum(nLimitWest, "USALS", "WestLimit")
        ' The default is the inverse of the STAB box, so an absent key reselects the option
        ' already chosen. Setting one box to True is relied on to clear the other.
        If CBool(IniConfig.GetKeyValue("USALS", "Mode", Not chkUseSTAB_USALS.Checked)) Then
            chkSG2100_USALS.Checked = True
        Else
            chkUseSTAB_USALS.Checked = True
        End If
        LoadNum(nRotorSpeed13V, "USALS", "RotorSpeed13V")
        LoadNum(nRotorSpeed18V, "USALS", "RotorSpeed18V")
        LoadNum(nDiseqc1XRepeats, "DiSEqC", "Repeats")
        cDISEQCMode.SelectedIndex = mod_VARS.DiseqcMode

        LoadIdx(cBSMode, "BlindScan", "BLScanEngine")
        LoadNum(nBlackList_Umbral, "BlindScan", "Umbral_BlackList")
        LoadNum(nSF_Umbral, "BlindScan", "Umbral_SatFeeds")
        LoadNum(nLastScan_Umbral, "BlindScan", "Umbral_LastScan")
        LoadClr(btnColorNew, "ColorTPNew")
        LoadClr(btnColorOld, "ColorTPOld")
        LoadClr(btnBackColorList, "ColorTPBackColor")
        LoadClr(btnSF1H, "ColorSF1H")
        LoadClr(btnSF24H, "ColorSF24H")
        LoadClr(btnBlackListColor, "ColorBlackList")
        LoadIdx(cDoubleClickBehaviorBSlist, "BlindScan", "DoubleClickAction")
        LoadIdx(cDefaultTSAPlayer, "BlindScan", "DoubleClickActionService")
        LoadChk(chkSaveTransponders, "BlindScan", "AutoSaveTPs")
        LoadIdx(cTPFormat, "BlindScan", "Format")
        txtSaveTranspondersPath.Text = IniConfig.GetKeyValue("BlindScan", "AutoReportPath", txtSaveTranspondersPath.Text)
        LoadChk(chkOTFS, "BlindScan", "OTFS")
        LoadNum(nOTF_DValue, "BlindScan", "OTFS_Val")
        LoadNum(nOTF_AutoIncre, "BlindScan", "OTFS_Inc")
        LoadNum(nOTF_StartValidVal, "BlindScan", "OTFS_Str")
        LoadNum(nBSMinCW, "BlindScan", "MinCW")
        LoadNum(nDupTP_kHz, "BlindScan", "DupTP")
        LoadChk(chkAutoScroll, "BlindScan", "AutoScroll")
        txtInfoFormat.Text = IniConfig.GetKeyValue("BlindScan", "InfoFormat", txtInfoFormat.Text)
        txtCopyPattern.Text = IniConfig.GetKeyValue("General", "CopyPattern", txtCopyPattern.Text).Replace("{crlf}", vbCrLf)

        LoadChk(chkAccurateRFScan, "RFScan", "Accurate")
        ' The combo must hold its items before LoadIdx runs, because LoadIdx ignores any index at
        ' or past Items.Count.
        If cRFColorScheme.Items.Count = 0 Then cRFColorScheme.Items.AddRange([Enum].GetNames(GetType(fMain.RFSchemeEnum)))
        LoadIdx(cRFColorScheme, "RFScan", "ColorScheme")
        LoadNum(nRFGraphWidth, "RFScan", "width")

        LoadChk(chkScanPAT, "TSA", "PAT")
        LoadChk(chkScanPMT, "TSA", "PMT")
        LoadChk(chkScanSDT, "TSA", "SDT")
        LoadChk(chkScanCAT, "TSA", "CAT")
        LoadChk(chkScanNIT, "TSA", "NIT")
        LoadNum(nTimeoutPAT, "TSA", "PAT_timeout")
        LoadNum(nTimeoutPMT, "TSA", "PMT_timeout")
        LoadNum(nTimeoutSDT, "TSA", "SDT_timeout")
        LoadNum(nTimeoutCAT, "TSA", "CAT_timeout")
        LoadNum(nTimeoutNIT, "TSA", "NIT_timeout")
        LoadChk(chkTSAonTheFly, "TSA", "LoadTSA_OnTheFly")
        LoadChk(chkShowDebugNodeTSA, "TSA", "TSA_DEBUG")
        LoadChk(chkCombineFreeCA_CA_Descriptor, "TSA", "CombineFreeCA_Descriptor")
        LoadChk(chkFilterPID18, "TSA", "FilterPID18")
        LoadChk(chkRawDataHandlingTS, "TSA", "RAW")
    End Sub
    ''' <summary>
    ''' CBool accepts both stored forms. For example, "1" and "2" give True, "0" gives False, and
    ''' "True" or "False" are parsed as written.
    ''' </summary>
    Private Sub LoadChk(ByVal chk As CheckBox, ByVal section As String, ByVal key As String)
        chk.Checked = CBool(IniConfig.GetKeyValue(section, key, chk.Checked))
    End Sub
    ''' <summary>
    ''' CDec parses with the current culture. A stored value outside the control's Minimum to
    ''' Maximum range makes the NumericUpDown Value setter throw.
    ''' </summary>
    Private Sub LoadNum(ByVal n As NumericUpDown, ByVal section As String, ByVal key As String)
        n.Value = CDec(IniConfig.GetKeyValue(section, key, n.Value))
    End Sub
    ''' <summary>
    ''' An index at or beyond the item count is skipped, and the current selection stays. For
    ''' example, a stored 5 with 3 items leaves the combo as it was.
    ''' </summary>
    Private Sub LoadIdx(ByVal c As ComboBox, ByVal section As String, ByVal key As String)
        Dim i As Integer = CInt(IniConfig.GetKeyValue(section, key, c.SelectedIndex))
        If i < c.Items.Count Then c.SelectedIndex = i
    End Sub
    ''' <summary>
    ''' All six colors share the BlindScan section, so only the key is passed.
    ''' </summary>
    Private Sub LoadClr(ByVal btn As Button, ByVal key As String)
        btn.BackColor = Color.FromArgb(CInt(IniConfig.GetKeyValue("BlindScan", key, btn.BackColor.ToArgb)))
    End Sub
    Private Sub btnArg_Click(sender As Object, e As EventArgs) Handles btnArg.Click
    End Sub
    ''' <summary>
    ''' Only a left click opens the argument menu; it appears at the click point, measured relative
    ''' to the button.
    ''' </summary>
    Private Sub btnArg_MouseClick(sender As Object, e As MouseEventArgs) Handles btnArg.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            popupMenu.Show(CType(sender, Control), e.Location)
        End If
    End Sub
    ''' <summary>
    ''' The player name is taken from the chosen file. For example, "C:\Apps\player.exe" fills the
    ''' path box and the name box gets "player".
    ''' </summary>
    Private Sub btnPath_Click(sender As Object, e As EventArgs) Handles btnPath.Click
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtPlayerPath.Text = fileDialog.FileName
            txtPlayerName.Text = Path.GetFileNameWithoutExtension(fileDialog.FileName)
        End If
    End Sub
    Private Sub btnStopDevice_Click(sender As Object, e As EventArgs)
        ' The status text is whatever StopDVB returns, shown after the "Stop device: " prefix.
        fMain.lblstatus.Text = "Stop device: " & StopDVB()
    End Sub
    ''' <summary>
    ''' Gaining focus reruns the preview, so the sample reflects the currently selected list item
    ''' even when the pattern text has not changed.
    ''' </summary>
    Private Sub txtCopyPattern_GotFocus(sender As Object, e As EventArgs) Handles txtCopyPattern.GotFocus
        txtCopyPattern_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' CopyPatternR fills rtn with the pattern applied to the current item when it returns True.
    ''' Otherwise a hint asking for a selection is shown instead.
    ''' </summary>
    Private Sub txtCopyPattern_TextChanged(sender As Object, e As EventArgs) Handles txtCopyPattern.TextChanged
        Dim rtn As String = String.Empty
        If fMain.CopyPatternR(txtCopyPattern.Text, rtn, True) Then
            txtCopyResults.Text = rtn
        Else
            txtCopyResults.Text = "Select first any item on BlindScan tab"
        End If
    End Sub
    Private Sub tUmbral_ValueChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' The dialog opens on the swatch's current color; cancelling leaves the swatch, and so the
    ''' saved color, unchanged.
    ''' </summary>
    Private Sub btnColorNew_Click(sender As Object, e As EventArgs) Handles btnColorNew.Click
        dlgColor.Color = btnColorNew.BackColor
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnColorNew.BackColor = dlgColor.Color
        End If
    End Sub
    Private Sub btnColorOld_Click(sender As Object, e As EventArgs) Handles btnColorOld.Click
        dlgColor.Color = btnColorOld.BackColor
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnColorOld.BackColor = dlgColor.Color
        End If
    End Sub
    Private Sub btnBackColorList_Click(sender As Object, e As EventArgs) Handles btnBackColorList.Click
        dlgColor.Color = btnBackColorList.BackColor
        If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnBackColorList.BackColor = dlgColor.Color
        End If
    End Sub
    ''' <summary>
    ''' Index 0 makes the latitude positive and any other index negative, by editing the sign in the
    ''' number's text. For example, 40.5 with index 1 becomes "-40.5" and then -40.5. Changing the
    ''' value raises nLat_ValueChanged, which sets the same index again, so the two handlers settle
    ''' without looping. A value of 0 stays 0 whichever hemisphere is chosen.
    ''' </summary>
    Private Sub cLat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cLat.SelectedIndexChanged
        If cLat.SelectedIndex = 0 Then
            nLat.Value = CDec(Replace(CStr(nLat.Value), "-", ""))
        Else
            ' The value is negated only when its text does not already start with "-". This keeps
            ' repeated selections from producing a second sign.
            If Not nLat.Value.ToString.Substring(0, 1) = "-" Then
                nLat.Value = CDec("-" & CStr(nLat.Value))
            End If
        End If
    End Sub
    Private Sub cLong_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cLong.SelectedIndexChanged
        If cLong.SelectedIndex = 0 Then
            nLong.Value = CDec(Replace(CStr(nLong.Value), "-", ""))
        Else
            If Not nLong.Value.ToString.Substring(0, 1) = "-" Then
                nLong.Value = CDec("-" & CStr(nLong.Value))
            End If
        End If
    End Sub
    ''' <summary>
    ''' The combo always follows the sign: negative values select index 1, and zero or positive
    ''' values select index 0.
    ''' </summary>
    Private Sub nLong_ValueChanged(sender As Object, e As EventArgs) Handles nLong.ValueChanged
        If nLong.Value < 0 Then
            cLong.SelectedIndex = 1
        Else
            cLong.SelectedIndex = 0
        End If
    End Sub
    Private Sub nLat_ValueChanged(sender As Object, e As EventArgs) Handles nLat.ValueChanged
        If nLat.Value < 0 Then
            cLat.SelectedIndex = 1
        Else
            cLat.SelectedIndex = 0
        End If
    End Sub
    Private Sub cCountryList_DropDown(sender As Object, e As EventArgs) Handles cCountryList.DropDown
    End Sub

    ''' <summary>
    ''' Changing the country reloads its cities with "Undefined" requested as the selection, so no
    ''' earlier city carries over.
    ''' </summary>
    Private Sub cCountryList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cCountryList.SelectedIndexChanged
        LoadCityListToComboBox(cCityList, cCountryList.Text, "Undefined")
    End Sub
    Private Sub cCityList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cCityList.SelectedIndexChanged
        ' Coordinates are filled only while the form is visible. Filling the lists while the form
        ' is hidden therefore keeps the stored latitude and longitude.
        If Me.Visible Then
            Dim Coord_Lat As String = String.Empty
            Dim Coord_Long As String = String.Empty

            If GetCoordenates(cCountryList.Text, cCityList.Text, Coord_Lat, Coord_Long) Then

                ' The looked-up coordinate uses ".", which is swapped for the current culture's
                ' separator before CDbl parses it. The result is rounded to two decimals, so
                ' "40.4168" becomes 40.42. Setting the value then updates the hemisphere combo
                ' through nLat_ValueChanged.
                Dim nCoord_Lat As Object = Replace(Coord_Lat, ".", Application.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                nCoord_Lat = Math.Round(CDbl(nCoord_Lat), 2)
                nLat.Value = CDec(nCoord_Lat)

                Dim nCoord_Long As Object = Replace(Coord_Long, ".", Application.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                nCoord_Long = Math.Round(CDbl(nCoord_Long), 2)
                nLong.Value = CDec(nCoord_Long)
            End If
        End If
    End Sub
    Private Sub chkNoPidFilter_Click(sender As Object, e As EventArgs) Handles chkNoPidFilter.Click
        ' These options only show the restart notice when clicked.
        lblNeedRestart.Show()
    End Sub
    Private Sub chkTrickApsk_Click(sender As Object, e As EventArgs) Handles chkTrickApsk.Click
        lblNeedRestart.Show()
    End Sub
    Private Sub chkDirectHW_Click(sender As Object, e As EventArgs) Handles chkDirectHW.Click
        lblNeedRestart.Show()
    End Sub
    Private Sub btnSaveTPTo_Click(sender As Object, e As EventArgs) Handles btnSaveTPTo.Click
        If FldrBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSaveTranspondersPath.Text = FldrBrowser.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' The path, browse button and format combo are usable only while auto-save is ticked. Because
    ''' LoadChk sets Checked, this handler also runs on load and matches the enabled state to the
    ''' stored value.
    ''' </summary>
    Private Sub chkSaveTransponders_CheckedChanged(sender As Object, e As EventArgs) Handles chkSaveTransponders.CheckedChanged
        txtSaveTranspondersPath.Enabled = chkSaveTransponders.Checked
        btnSaveTPTo.Enabled = chkSaveTransponders.Checked
        cTPFormat.Enabled = chkSaveTransponders.Checked
    End Sub
    Private Sub chkFastTune_CheckedChanged(sender As Object, e As EventArgs) Handles chkFastTune.CheckedChanged

    End Sub
    Private Sub chkFastTune_Click(sender As Object, e As EventArgs) Handles chkFastTune.Click
        lblNeedRestart.Show()
    End Sub
    Private Sub btnPatternAutoCfg_Click(sender As Object, e As EventArgs) Handles btnPatternAutoCfg.Click
    End Sub
    ''' <summary>
    ''' Left click shows the pattern preset menu at the click point.
    ''' </summary>
    Private Sub btnPatternAutoCfg_MouseClick(sender As Object, e As MouseEventArgs) Handles btnPatternAutoCfg.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            popupPattern.Show(CType(sender, Control), e.Location)
        End If
    End Sub
    Private Sub BasicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BasicToolStripMenuItem.Click
        ' The preset uses {tab} and {crlf} tokens. Setting Text raises TextChanged, so the preview
        ' refreshes at once.
        txtCopyPattern.Text = "Transponder:{tab}{freq} MHz{crlf}Polarization:{tab}{pol}{crlf}Symbol Rate:{tab}{sr} Ks{crlf}FEC:{tab}{tab}{tab}{fec}{crlf}Modulation:{tab}{tab}{mod}{crlf}Standard:{tab}{tab}{std}{crlf}-{crlf}"
    End Sub

End Class
