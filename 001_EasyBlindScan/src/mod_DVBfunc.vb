' Converts between tuner intermediate frequencies and real RF frequencies for the configured LNB,
' checks LNB settings and derives the valid frequency range, tunes the device by blind scan or by
' explicit parameters, and rates signal margin from SNR. Both tuning paths follow the same order:
' reset signal statistics, call MultiSwSetup, call the tuner, set RO.LOF, and clear the TS sync
' state. On success they copy the tuned values into SD.MANUALTUNER and SD.TUNER. Shared state
' lives in SD, RO and TS. RO.LOF is the hidden input to FREQ_Calc, so any caller must set it
' before converting a frequency. CheckLNBParams_K loads RO.IF_START, IF_STOP, LNB_MID and LNB_STK
' from the StreamReader ini, and GetLNBRange and the frequency helpers read those values.
Imports EasyBlindScan.mod_VARS
Imports EasyBlindScan.mod_DVBVal
Imports EasyBlindScan.mod_ITEMS
Imports EasyBlindScan.mod_DLL
Imports EasyBlindScan.mod_funcs
Imports EasyBlindScan.mod_DB_INI

Public Module mod_DVBfunc

#Region "Classes & Structures"

    ''' <summary>
    ''' Parameters send to tuner SetChannel functions
    ''' </summary>
    Public Structure SetChannelParams
        ''' <summary>
        ''' Frequency in the same units that IsValidFreq compares against, that is kHz.
        ''' </summary>
        Dim SetFreq As UInt32
        Dim SetPol As POLARIZATION
        Dim SetSR As Integer
        Dim SetFEC As VITERBIRATE_TYPE
        Dim SetMod As MOD_TYPE
        Dim SetInv As INV_TYPE
        Dim SetPilot As PILOT_TYPE
        Dim SetROff As ROLLOFF_TYPE
    End Structure

    ''' <summary>
    ''' Result Enums for SetChannelFunc function
    ''' </summary>
    Public Enum enumTunerResult As Integer
        ''' <summary>
        ''' Only OK means the tuner was actually retuned. FREQ_ALREADY_SET means the call returned
        ''' early and left the tuner and all state untouched.
        ''' </summary>
        OK = 0
        NO_DEV = 1
        NO_VALID_FREQ = 2
        TUNER_FAILED = 3
        FREQ_ALREADY_SET = 4
    End Enum

#End Region

#Region "Signal Margin"

    ''' <summary>
    ''' Lower bounds are exclusive and upper bounds inclusive, except at zero. For example, a margin
    ''' of 6 falls under 7.5 and returns "OK", and exactly 15 returns "Perfect". A margin of zero or
    ''' below returns "No Margin" when locked and "Null" when not locked.
    ''' </summary>
    Function GetSNRMarginString(margin As Double, lock As Boolean) As String
        If margin <= 0 Then
            If Not lock Then
                Return "Null"
            Else
                Return "No Margin"
            End If
        ElseIf margin < 2.5 Then
            Return "Very Poor"
        ElseIf margin < 5 Then
            Return "Poor"
        ElseIf margin < 7.5 Then
            Return "OK"
        ElseIf margin < 10 Then
            Return "Good"
        ElseIf margin < 15 Then
            Return "Very Good"
        Else
            Return "Perfect"
        End If
    End Function

    Function Margin(SNR As Double, Std As STD_TYPE, ModType As MOD_TYPE, Fec As VITERBIRATE_TYPE, FrameType As FRAME_TYPE) As Double
        ' Starting min_snr at SNR makes the margin 0 for any standard other than DVB-S, DSS,
        ' DVB-S2 or TURBO.
        Dim min_snr As Double = SNR
        Select Case Std
            Case STD_TYPE.STD_DVBS, STD_TYPE.STD_DSS
                min_snr = MinSNRDVBS(Fec)
            Case STD_TYPE.STD_DVBS2, STD_TYPE.STD_TURBO
                min_snr = MinSNRDVBS2(ModType, Fec)
                ' Short frames need 0.3 dB more. For example, SNR 8 with DVB-S2 8PSK 2/3 on a
                ' short frame gives 8 - (6.62 + 0.3) = 1.08, which GetSNRMarginString rates as
                ' "Very Poor".
                If FrameType = FRAME_TYPE.SHORT_FRAME Then min_snr += 0.3
        End Select
        Margin = SNR - min_snr
    End Function

    ''' <summary>
    ''' Minimum SNR in dB for each DVB-S code rate. A code rate missing from the table returns 0, so
    ''' Margin then reports the full SNR as margin.
    ''' </summary>
    Public Function MinSNRDVBS(Fec As VITERBIRATE_TYPE) As Double
        Select Case Fec
            Case VITERBIRATE_TYPE.VR_1_2
                Return 2.69
            Case VITERBIRATE_TYPE.VR_2_3
                Return 4.36
            Case VITERBIRATE_TYPE.VR_3_4
                Return 5.46
            Case VITERBIRATE_TYPE.VR_5_6
                Return 6.53
            Case VITERBIRATE_TYPE.VR_6_7
                Return 6.8
            Case VITERBIRATE_TYPE.VR_7_8
                Return 7.24
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Minimum SNR for each pair of DVB-S2 modulation and code rate. Any pair not listed, such as
    ''' 8PSK 1/2, returns 0, just as an unknown modulation does.
    ''' </summary>
    Public Function MinSNRDVBS2(Modu As MOD_TYPE, Fec As VITERBIRATE_TYPE) As Double
        Select Case Modu
            Case MOD_TYPE.MOD_QPSK2, MOD_TYPE.MOD_QPSK_T
                Select Case Fec
                    Case VITERBIRATE_TYPE.VR_1_4 : Return -2.35
                    Case VITERBIRATE_TYPE.VR_1_3 : Return -1.24
                    Case VITERBIRATE_TYPE.VR_2_5 : Return -0.3
                    Case VITERBIRATE_TYPE.VR_1_2 : Return 1.0
                    Case VITERBIRATE_TYPE.VR_3_5 : Return 2.23
                    Case VITERBIRATE_TYPE.VR_2_3 : Return 3.1
                    Case VITERBIRATE_TYPE.VR_3_4 : Return 4.03
                    Case VITERBIRATE_TYPE.VR_4_5 : Return 4.68
                    Case VITERBIRATE_TYPE.VR_5_6 : Return 5.18
                    Case VITERBIRATE_TYPE.VR_8_9 : Return 6.2
                    Case VITERBIRATE_TYPE.VR_9_10 : Return 6.42
                    Case Else : Return 0
                End Select
            Case MOD_TYPE.MOD_8PSK, MOD_TYPE.MOD_8PSK_T
                Select Case Fec
                    Case VITERBIRATE_TYPE.VR_3_5 : Return 5.5
                    Case VITERBIRATE_TYPE.VR_2_3 : Return 6.62
                    Case VITERBIRATE_TYPE.VR_3_4 : Return 7.91
                    Case VITERBIRATE_TYPE.VR_5_6 : Return 9.35
                    Case VITERBIRATE_TYPE.VR_8_9 : Return 10.69
                    Case VITERBIRATE_TYPE.VR_9_10 : Return 10.98
                    Case Else : Return 0
                End Select
            Case MOD_TYPE.MOD_16APSK
                Select Case Fec
                    Case VITERBIRATE_TYPE.VR_2_3 : Return 8.97
                    Case VITERBIRATE_TYPE.VR_3_4 : Return 10.21
                    Case VITERBIRATE_TYPE.VR_4_5 : Return 11.03
                    Case VITERBIRATE_TYPE.VR_5_6 : Return 11.61
                    Case VITERBIRATE_TYPE.VR_8_9 : Return 12.89
                    Case VITERBIRATE_TYPE.VR_9_10 : Return 13.13
                    Case Else : Return 0
                End Select
            Case MOD_TYPE.MOD_32APSK
                Select Case Fec
                    Case VITERBIRATE_TYPE.VR_3_4 : Return 12.73
                    Case VITERBIRATE_TYPE.VR_4_5 : Return 13.64
                    Case VITERBIRATE_TYPE.VR_5_6 : Return 14.28
                    Case VITERBIRATE_TYPE.VR_8_9 : Return 15.69
                    Case VITERBIRATE_TYPE.VR_9_10 : Return 16.05
                    Case Else : Return 0
                End Select
            Case Else : Return 0
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Resets every field that RestartStatistic and RestartSignalEx clear, and also Level. Both
    ''' tuning functions call it before tuning, so stale readings never carry over to a new
    ''' transponder.
    ''' </summary>
    Public Sub RestartAllSignalStats()
        SD.SIGNAL.Lock = False
        SD.SIGNAL.Present = False
        SD.SIGNAL.Quality = 0
        SD.SIGNAL.Strength = 0
        SD.SIGNAL.Level = 0
        SD.SIGNAL.RFLevel = 0
        SD.SIGNAL.SNR = 0
        ' BER resets to 10 rather than 0, while every other reading resets to zero.
        SD.SIGNAL.BER = 10
        SD.SIGNAL.RFLevel = 0
    End Sub

    Public Sub RestartStatistic()
        SD.SIGNAL.Lock = False
        SD.SIGNAL.Present = False
        SD.SIGNAL.Quality = 0
        SD.SIGNAL.Strength = 0
    End Sub

    Public Sub RestartSignalEx()
        SD.SIGNAL.SNR = 0
        SD.SIGNAL.BER = 10
        SD.SIGNAL.RFLevel = 0
    End Sub

    ''' <summary>
    ''' Runs a blind scan around myFreq and returns True when the tuner found and locked a signal.
    ''' Res is written only on success, so on failure the caller's Res keeps whatever it held
    ''' before.
    ''' </summary>
    Public Function BLScanFunc(myFreq As UInt32, myFreqRange As Double, myPol As UInt32, myMinSR As Double, ByRef Res As SEARCH_RESULT_PLUS, Optional mySTD As UInt32 = 0) As Boolean
        Dim BL_res As SEARCH_RESULT

        ' MIS selection is switched off only when it is both flagged as active and reported by
        ' GetCaps as supported. The flag is cleared only inside that test.
        If SD.SIGNAL.IsMISSel AndAlso (GetCaps() And CAPS.CAPS_MISSEL) <> 0 Then
            '<< MISSel Off
            D("MISSel Stop: " & MISSel(False, 0, 0), DebugType.ShowDate)
            SD.SIGNAL.IsMISSel = False
        End If

        RestartAllSignalStats()
        MultiSwSetup(myFreq, myPol)
        D("<< BLScanFunc In: Freq = " & myFreq & ", FreqRange = " & myFreqRange & ", Pol = " & myPol & ", LOF1 = " & SD.LNB.LOF1 & ", LOF2 = " & SD.LNB.LOF2 & ", LOFSW = " & SD.LNB.LOFSW & ", MinSR = " & myMinSR & ", STD Search = " & mySTD & " >>", DebugType.ShowDate)
        BL_res = New SEARCH_RESULT
        Dim RETVAL As Boolean = BLScanEx(myFreq, myFreqRange, myPol, SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW, myMinSR, mySTD, BL_res)
        ' Set after the scan whether it succeeded or failed, so RO.LOF always matches the band and
        ' polarization just requested.
        RO.LOF = GetLOF(myFreq, myPol, SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW)

        ' The transport stream sync position and ready flag are cleared after every tune attempt,
        ' so TS state from the previous frequency is not reused.
        TS.sync_pos_start = -1
        TS.ts_ready = False

        SendReport("BLScanFunc (F: " & myFreq & " P: " & myPol & " R: " & myFreqRange & " MSR: " & myMinSR & " STD: " & mySTD & ") = " & RETVAL, , False)

        If RETVAL Then
            ' Using18V is set True for horizontal polarization and False otherwise, and only after
            ' a successful tune.
            SD.SIGNAL.Using18V = (myPol = POLARIZATION.POL_H)
            SD.SIGNAL.UpTime.Restart()
            ' The found transponder is tagged with the current profile's satellite and the device
            ' name before being mirrored into SD.MANUALTUNER and SD.TUNER.
            Res = ConvertToResultPlus(BL_res)
            Res.SatName = SD.PROFILE.SATNAME
            Res.SatID = SD.PROFILE.SATID
            Res.OrbPos = SD.PROFILE.SATORB
            Res.Device = SD.DEVICE.name
            Res.Timestamp = GetTimestampUtc()

            SD.MANUALTUNER.CurrentFreq = Res.Freq
            SD.MANUALTUNER.CurrentPol = Res.Pol
            SD.MANUALTUNER.CurrentFEC = Res.FEC
            SD.MANUALTUNER.CurrentModu = Res.ModType
            SD.MANUALTUNER.CurrentSR = Res.SR
            ' Tuned_Mode BS marks the current channel as coming from a blind scan. SetChannelFunc
            ' sets DT instead.
            SD.MANUALTUNER.Tuned_Mode = T_mode.BS

            SD.TUNER = Res
            TS.Filter.bResetStats = True
            D("BLScanFunc ManualTuner Freq: " & SD.MANUALTUNER.CurrentFreq, DebugType.ShowDate)

            If BL_res.PLS > 0 Then
                D("PLS-Code deteced: " & BL_res.PLS & " (" & Freq(BL_res.Freq) & Pol(BL_res.Pol) & ")", DebugType.ShowDate)
            End If
        Else
            D("BLScanFunc Failed!!!", DebugType.ShowDate)
        End If

        Return RETVAL
    End Function

    ''' <summary>
    ''' Tunes to the explicit parameters in t. ForceTune skips the SmartTune shortcut. UseExEx
    ''' switches to SetChannelExEx, which also passes inversion, pilot and roll-off. SetChannelEx
    ''' takes only frequency, symbol rate, polarization, FEC, the LNB LOFs and modulation.
    ''' </summary>
    Public Function SetChannelFunc(t As SetChannelParams, Optional ForceTune As Boolean = False, Optional UseExEx As Boolean = False) As enumTunerResult
        ' Check if device is started
        If Not SD.DEVICE.isOn Then Return enumTunerResult.NO_DEV
        ' With SmartTune on, a request for a frequency that is already locked is skipped. This
        ' check runs before the range check, so a near-duplicate returns FREQ_ALREADY_SET even if
        ' it is out of range.
        If Not ForceTune And SD.SETTINGS.SmartTune = True Then
            ' The larger value is subtracted from the smaller so the unsigned difference cannot
            ' underflow.
            Dim diffFreq As Integer = If(t.SetFreq > SD.MANUALTUNER.CurrentFreq, t.SetFreq - SD.MANUALTUNER.CurrentFreq, SD.MANUALTUNER.CurrentFreq - t.SetFreq)
            Dim diffFreq2 As Integer = If(t.SetFreq > SD.TUNER.Freq, t.SetFreq - SD.TUNER.Freq, SD.TUNER.Freq - t.SetFreq)
            ' The request is skipped when it is within 50 of either the manual tuner's frequency
            ' or SD.TUNER's frequency with the same polarization, and SD.SIGNAL or SD.TUNER
            ' reports lock. For example, a current frequency of 11494000 and a request of 11494040
            ' differ by 40, so with lock present the tuner is not touched.
            If ((diffFreq <= 50 And t.SetPol = SD.MANUALTUNER.CurrentPol) _
                        Or (diffFreq2 <= 50 And t.SetPol = SD.TUNER.Pol)) _
                        And (SD.SIGNAL.Lock Or SD.TUNER.Lock) Then
                D("SetChannel FREQ_ALREADY_SET - Freq = " & t.SetFreq & ", Pol = " & t.SetPol & ", LOF = " & RO.LOF & ", ForceTune = " & ForceTune & ", UseExEx = " & UseExEx, DebugType.ShowDate)
                Return enumTunerResult.FREQ_ALREADY_SET
            End If
        End If
        '<----- Check if freq is in the LNBs range
        If Not IsValidFreq(t.SetFreq, True) Then Return enumTunerResult.NO_VALID_FREQ


        ' Init all signal stats
        RestartAllSignalStats()

        ' Start Multiswitch query
        MultiSwSetup(t.SetFreq, t.SetPol)
        ' Tuned_Mode is set to DT and Lock is cleared before the tuner call, so a failed tune
        ' leaves the state unlocked and in direct-tune mode.
        SD.MANUALTUNER.Tuned_Mode = T_mode.DT
        SD.SIGNAL.Lock = False

        ' Tune Tuner to New settings
        Dim RETVAL As Boolean
        If UseExEx Then
            RETVAL = SetChannelExEx(t.SetFreq, t.SetSR, t.SetPol, t.SetFEC, SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW, t.SetMod, t.SetInv, t.SetPilot, t.SetROff)
        Else
            RETVAL = SetChannelEx(t.SetFreq, t.SetSR, t.SetPol, t.SetFEC, SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW, t.SetMod)
        End If
        If RETVAL Then SD.SIGNAL.Using18V = (t.SetPol = POLARIZATION.POL_H)

        TS.sync_pos_start = -1
        TS.ts_ready = False

        SendReport("SetChannelFunc (F: " & t.SetFreq & " P: " & t.SetPol & " S: " & t.SetSR & " M: " & t.SetMod & " FEC: " & t.SetFEC & ") = " & RETVAL, , False)

        ' RO.LOF must be set before the success branch, because GetSignalInfo_Public converts the
        ' tuner's IF through FREQ_Calc, which reads RO.LOF.
        RO.LOF = GetLOF(t.SetFreq, t.SetPol, SD.LNB.LOF1, SD.LNB.LOF2, SD.LNB.LOFSW)

        If RETVAL = True Then
            SD.SIGNAL.UpTime.Restart()
            SD.MANUALTUNER.CurrentFreq = t.SetFreq
            SD.MANUALTUNER.CurrentPol = t.SetPol
            SD.MANUALTUNER.CurrentModu = t.SetMod
            SD.MANUALTUNER.CurrentFEC = t.SetFEC
            SD.MANUALTUNER.CurrentSR = t.SetSR
            ' The SignalInfo query also overwrites SD.TUNER with the tuner's own report of the
            ' channel.
            SD.SIGNAL.IsSignalInfo_Supported = GetSignalInfo_Public()

            D("SetChannel OK - Freq = " & t.SetFreq & ", Pol = " & t.SetPol & ", LOF = " & RO.LOF & ", ForceTune = " & ForceTune & ", UseExEx = " & UseExEx, DebugType.ShowDate)

            TS.Filter.bResetStats = True

            SetChannelFunc = enumTunerResult.OK
        Else
            D("SetChannel Error - Freq = " & t.SetFreq & ", Pol = " & t.SetPol & ", LOF = " & RO.LOF & ", ForceTune = " & ForceTune & ", UseExEx = " & UseExEx, DebugType.ShowError)
            SetChannelFunc = enumTunerResult.TUNER_FAILED
        End If
    End Function

    ''' <summary>
    ''' Calculates the IF/RF frequency
    ''' </summary>
    ''' <param name="IF_val">IF freq</param>
    ''' <returns>RF freq</returns>
    Function CalcIF(IF_val As Double) As Double
        ' if_low and if_hi are the distances from each local oscillator to the switch frequency.
        ' An IF is matched to the high oscillator first, so an IF that fits both windows is
        ' resolved with LOF2.
        Dim if_low As Double = Math.Abs(SD.LNB.LOF1 - SD.LNB.LOFSW)
        Dim if_hi As Double = Math.Abs(SD.LNB.LOF2 - SD.LNB.LOFSW)
        D("if_val: " & IF_val, DebugType.ShowDate)
        D("if_low: " & if_low, DebugType.ShowDate)
        D("if_hi: " & if_hi, DebugType.ShowDate)
        ' Any IF outside both windows returns 0, which callers must treat as no frequency.
        If (IF_val >= if_hi And IF_val <= 2150 * K(1)) Then
            Return IF_val + SD.LNB.LOF2
        ElseIf (IF_val <= if_low And IF_val >= 950 * K(1)) Then
            Return IF_val + SD.LNB.LOF1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Counts consecutive out-of-range IF values, so that repeated errors stop being reported. Any
    ''' valid input resets it to zero.
    ''' </summary>
    Private LimitLog As Integer
    ''' <summary>
    ''' Converts a tuner IF to an RF frequency using the current RO.LOF. ReturnInMHz False passes
    ''' LOF through K before combining it with the IF. IFtoKHz False takes a separate path that
    ''' subtracts the IF and K(LOF) in either order.
    ''' </summary>
    Public Function FREQ_Calc(iIF As Long, Optional IFtoKHz As Boolean = True, Optional ReturnInMHz As Boolean = True) As Double
        Dim val As Double = 0
        D("FREQ_Calc()  Input: " & iIF & ", Actual LOF: " & RO.LOF, DebugType.ShowDate, 3)
        ' Values of 10000000 and above are rejected as invalid IF and give 0.
        If iIF < 10000000 Then
            LimitLog = 0
            If IFtoKHz Then
                ' A LOF strictly between LNB_MID and LNB_STK sits below the signal, so the IF is
                ' added. Any other LOF gives the absolute difference. For example, LOF 5150 with
                ' IF 1000 gives 4150, while LOF 9750 gives 10750.
                If RO.LOF > RO.LNB_MID And RO.LOF < RO.LNB_STK Then
                    If ReturnInMHz Then
                        val = RO.LOF + iIF
                    Else
                        val = K(RO.LOF) + iIF
                    End If
                Else
                    If ReturnInMHz Then
                        val = Math.Abs(RO.LOF - iIF)
                    Else
                        val = Math.Abs(K(RO.LOF) - iIF)
                    End If
                End If
            Else
                If RO.LOF > K(RO.LNB_MID) Then
                    val = iIF - K(RO.LOF)
                Else
                    val = (K(RO.LOF)) - iIF
                End If
            End If
        Else
            ' Reports are written while LimitLog is 0 through 10, which is 11 reports. The 12th
            ' failure gets a closing note, and later failures stay silent until a valid IF resets
            ' the counter.
            If LimitLog <= 10 Then SendReport("Error: Invalid IF returned by streamreader.dll. Current IF: " & iIF & ", LOF: " & RO.LOF, , False)
            If LimitLog = 11 Then
                SendReport("Error: Invalid IF returned by streamreader.dll. Current IF: " & iIF & ", LOF: " & RO.LOF & " (This is the last report about this error to avoid bloating the log)", , False)
            End If
            LimitLog += 1
            val = 0
        End If

        ' Returns the calculated freq value
        Return val
    End Function

    ''' <summary>
    ''' Picks which local oscillator applies to a frequency and polarization, returned in the
    ''' divided units. LOFSW 0 means a single oscillator, taking LOF1 or else LOF2. LOFSW equal to
    ''' LNB_STK chooses by polarization. Any other LOFSW splits the band at that frequency.
    ''' </summary>
    Public Function GetLOF(RealFreq As UInt64, Pol As Integer, lof1 As UInt64, lof2 As UInt64, lofsw As UInt64) As UInt64
        ' The / operator produces a Double that is converted back to UInt64, so the result is
        ' rounded rather than truncated.
        RealFreq = RealFreq / K(1)
        lof1 = lof1 / K(1)
        lof2 = lof2 / K(1)
        lofsw = lofsw / K(1)

        D("GetLOF() Params> RealFreq (in theory) MHZ: " & RealFreq & ", Pol: " & Pol & ", lof1: " & lof1 & ", lof2: " & lof2 & ", lofsw: " & lofsw, DebugType.ShowDate, 1)

        If lofsw = 0 Then ' ku
            If lof1 <> 0 Then
                lof1 = lof1
                Return lof1
            Else
                lof1 = lof2
                Return lof2
            End If
        ElseIf lofsw = RO.LNB_STK Then
            Select Case Pol
                Case POLARIZATION.POL_V
                    Return lof2
                Case POLARIZATION.POL_H
                    Return lof1
                Case Else
                    Return 0
            End Select
        ElseIf RealFreq < lofsw Then
            Return lof1
        Else
            Return lof2
        End If
    End Function

    ''' <summary>
    ''' Validates an LNB setting given in kHz and returns the tunable range in MHz through StartFreq
    ''' and StopFreq. On failure it returns False with ErrorMsg set, and the outputs may already
    ''' have been partly written.
    ''' </summary>
    Public Function CheckLNBParams_K(LOF1 As Integer, LOF2 As Integer, LOFSW As Integer, Optional ByRef StartFreq As Integer = 0, Optional ByRef StopFreq As Integer = 0, Optional ByRef ErrorMsg As String = "") As Boolean
        Dim Flo As Integer

        ' Check LNB params
        RO.IF_START = CInt(IniStreamReader.GetKeyValue("StreamReader", "IFStart", 950))
        ' The ini values override the defaults of 950, 2150, 6000 and 21000. They are stored in
        ' RO, and GetLNBRange and FreqM read them from there.
        RO.IF_STOP = CInt(IniStreamReader.GetKeyValue("StreamReader", "IFStop", 2150))
        RO.LNB_MID = CInt(IniStreamReader.GetKeyValue("StreamReader", "LNBMid", 6000))
        RO.LNB_STK = CInt(IniStreamReader.GetKeyValue("StreamReader", "LNBStk", 21000))

        D("CheckLNBParams ->> Input = lof1: " & LOF1 & ", lof2: " & LOF2 & ", lofsw: " & LOFSW & " kHz", DebugType.ShowDate)
        ' Integer / rounds to the nearest MHz instead of truncating.
        LOF1 = LOF1 / 1000
        LOF2 = LOF2 / 1000
        LOFSW = LOFSW / 1000

        ' For Universal LNB
        If LOFSW = 0 Then
            ' With a single oscillator, LOF1 is used if it is set, otherwise LOF2.
            Flo = If(LOF1 <> 0, LOF1, LOF2)
            ' The oscillator must be at least IF_START + IF_STOP. With the defaults that is 3100,
            ' so an oscillator of 5150 passes.
            If Flo <> 0 AndAlso Flo < RO.IF_START + RO.IF_STOP Then
                ErrorMsg = "Invalid LNB params. LOF < IF_START+IF_STOP"
                Return False
            End If
            If Flo <> 0 AndAlso Flo > RO.MAX_FREQ Then
                ErrorMsg = "Invalid LNB params. LOF > MAX_FREQ"
                Return False
            End If
            ' With no oscillator at all, the range is the raw IF band itself.
            If Flo = 0 Then
                StartFreq = RO.IF_START
                StopFreq = RO.IF_STOP
            ElseIf Flo > RO.LNB_MID And Flo < RO.LNB_STK Then
                StartFreq = FreqM(CInt(RO.IF_START), Flo)
                StopFreq = FreqM(CInt(RO.IF_STOP), Flo)
            Else
                ' An oscillator above the signal mirrors the band. With the defaults, 5150 gives a
                ' start of 5150 - 2150 = 3000 and a stop of 5150 - 950 = 4200.
                StartFreq = FreqM(CInt(RO.IF_STOP), Flo)
                StopFreq = FreqM(CInt(RO.IF_START), Flo)
            End If
        Else ' For Multi LNB
            ' With two oscillators, both must be non-zero, and each oscillator and the switch
            ' frequency must lie between IF_START + IF_STOP and MAX_FREQ.
            If LOF1 = 0 Then
                ErrorMsg = "Invalid LNB params. LOF1=0 MHz!"
                Return False
            End If
            If LOF2 = 0 Then
                ErrorMsg = "Invalid LNB params. LOF2=0 MHz!"
                Return False
            End If
            If LOFSW < RO.IF_START + RO.IF_STOP Then
                ErrorMsg = "Invalid LNB params. LOFSW < IfStart+IfStop MHz!"
                Return False
            End If
            If LOFSW <> 0 AndAlso LOFSW > RO.MAX_FREQ Then
                ErrorMsg = "Invalid LNB params. LOFSW > MAX_FREQ!"
                Return False
            End If
            If LOF1 < RO.IF_START + RO.IF_STOP Then
                ErrorMsg = "Invalid LNB params. LOF1 < IfStart+IfStop MHz!"
                Return False
            End If
            If LOF1 > RO.MAX_FREQ Then
                ErrorMsg = "Invalid LNB params. LOF1 > MaxFreq!"
                Return False
            End If
            If LOF2 < RO.IF_START + RO.IF_STOP Then
                ErrorMsg = "Invalid LNB params. LOF2 < IfStart+Ifstop MHz!"
                Return False
            End If
            If LOF2 > RO.MAX_FREQ Then
                ErrorMsg = "Invalid LNB params. LOF2 > MaxFreq!"
                Return False
            End If
            ' When LOFSW equals LNB_STK, the oscillators are selected by polarization. The result
            ' is the overlap of both oscillators' ranges, taking the later start and the earlier
            ' stop.
            If LOFSW = RO.LNB_STK Then
                Flo = LOF1
                If Flo > RO.LNB_MID And Flo < RO.LNB_STK Then
                    StartFreq = FreqM(CInt(RO.IF_START), Flo)
                    StopFreq = FreqM(CInt(RO.IF_STOP), Flo)
                Else
                    StopFreq = FreqM(CInt(RO.IF_START), Flo)
                    StartFreq = FreqM(CInt(RO.IF_STOP), Flo)
                End If
                Flo = LOF2
                If Flo > RO.LNB_MID And Flo < RO.LNB_STK Then
                    ' For example, oscillators of 9750 and 10600 give 10700 to 11900 and 11550 to
                    ' 12750, and the overlap is 11550 to 11900.
                    StartFreq = If(StartFreq < FreqM(CInt(RO.IF_START), Flo), FreqM(CInt(RO.IF_START), Flo), StartFreq)
                    StopFreq = If(StopFreq > FreqM(CInt(RO.IF_STOP), Flo), FreqM(CInt(RO.IF_STOP), Flo), StopFreq)
                Else
                    StopFreq = If(StopFreq > FreqM(CInt(RO.IF_START), Flo), FreqM(CInt(RO.IF_START), Flo), StopFreq)
                    StartFreq = If(StartFreq < FreqM(CInt(RO.IF_STOP), Flo), FreqM(CInt(RO.IF_STOP), Flo), StartFreq)
                End If
            Else
                ' For band-switched LNBs, both oscillators must be on the same side of LNB_MID as
                ' LOFSW. Above LNB_MID, LOF1 must not exceed LOF2. At or below LNB_MID, LOF1 must
                ' not be less than LOF2.
                If LOFSW > RO.LNB_MID And LOF1 <= RO.LNB_MID Then
                    ErrorMsg = "Invalid LNB params. LOF! < LNB_MID"
                    Return False
                End If
                If LOFSW > RO.LNB_MID And LOF2 <= RO.LNB_MID Then
                    ErrorMsg = "Invalid LNB params. LOF2 < LNB_MID"
                    Return False
                End If
                If LOFSW > RO.LNB_MID And LOF1 > LOF2 Then
                    ErrorMsg = "Invalid LNB params. LOF2 < LOF1"
                    Return False
                End If
                If LOFSW <= RO.LNB_MID And LOF1 > RO.LNB_MID Then
                    ErrorMsg = "Invalid LNB params. LOF1 > LNB_MID"
                    Return False
                End If
                If LOFSW <= RO.LNB_MID And LOF2 > RO.LNB_MID Then
                    ErrorMsg = "Invalid LNB params. LOF2 > LNB_MID"
                    Return False
                End If
                If LOFSW <= RO.LNB_MID And LOF1 < LOF2 Then
                    ErrorMsg = "Invalid LNB params. LOF1 < LOF2"
                    Return False
                End If
                ' The range joins both bands, with one edge from LOF1 at IF_START and the other
                ' from LOF2 at IF_STOP. For example, 9750, 10600 and 11700 give a range of 10700
                ' to 12750.
                Flo = LOF1
                If Flo > RO.LNB_MID And Flo < RO.LNB_STK Then
                    StartFreq = FreqM(CInt(RO.IF_START), Flo)
                Else
                    StopFreq = FreqM(CInt(RO.IF_START), Flo)
                End If
                Flo = LOF2
                If Flo > RO.LNB_MID And Flo < RO.LNB_STK Then
                    StopFreq = FreqM(CInt(RO.IF_STOP), Flo)
                Else
                    StartFreq = FreqM(CInt(RO.IF_STOP), Flo)
                End If
            End If
        End If
        CheckLNBParams_K = True
    End Function

    ''' <summary>
    ''' Maps an IF to RF for a given oscillator. It adds the IF when the oscillator lies strictly
    ''' between LNB_MID and LNB_STK, and otherwise subtracts it from the oscillator. For example,
    ''' FreqM(950, 9750) gives 10700.
    ''' </summary>
    Function FreqM(Val As Integer, CurrentLOF As Integer) As Integer
        If CurrentLOF > RO.LNB_MID And CurrentLOF < RO.LNB_STK Then
            Return CurrentLOF + Val
        Else
            Return CurrentLOF - Val
        End If
    End Function

    ''' <summary>
    ''' Does the reverse of FreqM for the same oscillator. For example, IF_FreqM(10700, 9750) gives
    ''' 950, and IF_FreqM(4150, 5150) gives 1000.
    ''' </summary>
    Function IF_FreqM(ByVal Val As Integer, CurrentLOF As Integer) As Integer
        If CurrentLOF > RO.LNB_MID And CurrentLOF < RO.LNB_STK Then
            Return Val - CurrentLOF
        Else
            Return CurrentLOF - Val
        End If
    End Function

    ''' <summary>
    ''' Computes the same kinds of range as CheckLNBParams_K, but by setting RO.LOF and calling
    ''' FREQ_Calc with its defaults. As a side effect RO.LOF is left at the last oscillator used,
    ''' which is LOF2 in both dual cases.
    ''' </summary>
    Public Sub GetLNBRange(LOF1 As UInt32, LOF2 As UInt32, LOFSW As UInt32, ByRef StartFreqOut As UInt32, ByRef StopFreqOut As UInt32)
        Dim StartFreq As UInt64
        Dim StopFreq As UInt64

        ' Inputs are divided by K(1) with rounding, and FREQ_Calc then works in those units.
        LOF1 = LOF1 / K(1)
        LOF2 = LOF2 / K(1)
        LOFSW = LOFSW / K(1)

        ' The UHF/SHF tests here compare only against LNB_MID. FREQ_Calc also checks the upper
        ' LNB_STK bound, so an oscillator at or above LNB_STK takes different branches in the two
        ' places.
        If LOFSW = 0 Then
            RO.LOF = If(LOF1 <> 0, LOF1, LOF2)
            If RO.LOF = 0 Then
                StartFreq = RO.IF_START
                StopFreq = RO.IF_STOP
            ElseIf RO.LOF > RO.LNB_MID Then ' UHF
                StartFreq = FREQ_Calc(RO.IF_START)
                StopFreq = FREQ_Calc(RO.IF_STOP)
            Else ' SHF
                StopFreq = FREQ_Calc(RO.IF_START)
                StartFreq = FREQ_Calc(RO.IF_STOP)
            End If
        ElseIf LOFSW = RO.LNB_STK Then
            ' The LNB_STK case keeps the overlap of the two oscillators' ranges, as
            ' CheckLNBParams_K does.
            RO.LOF = LOF1
            If RO.LOF > RO.LNB_MID Then ' UHF
                StartFreq = FREQ_Calc(RO.IF_START)
                StopFreq = FREQ_Calc(RO.IF_STOP)
            Else ' SHF
                StopFreq = FREQ_Calc(RO.IF_START)
                StartFreq = FREQ_Calc(RO.IF_STOP)
            End If
            RO.LOF = LOF2
            If RO.LOF > RO.LNB_MID Then ' UHF
                If StartFreq < FREQ_Calc(RO.IF_START) Then StartFreq = CULng(FREQ_Calc(RO.IF_START))
                If StopFreq > FREQ_Calc(RO.IF_STOP) Then StopFreq = CULng(FREQ_Calc(RO.IF_STOP))
            Else ' SHF
                If StopFreq > FREQ_Calc(RO.IF_START) Then StopFreq = CULng(FREQ_Calc(RO.IF_START))
                If StartFreq < FREQ_Calc(RO.IF_STOP) Then StartFreq = CULng(FREQ_Calc(RO.IF_STOP))
            End If
        Else
            ' In the band-switched case, one edge comes from each oscillator and the ranges are
            ' joined.
            RO.LOF = LOF1
            If RO.LOF > RO.LNB_MID Then ' UHF
                StartFreq = FREQ_Calc(RO.IF_START)
            Else ' SHF
                StopFreq = FREQ_Calc(RO.IF_START)
            End If
            RO.LOF = LOF2
            If RO.LOF > RO.LNB_MID Then ' UHF
                StopFreq = FREQ_Calc(RO.IF_STOP)
            Else ' SHF
                StartFreq = FREQ_Calc(RO.IF_STOP)
            End If
        End If

        ' The outputs are swapped if needed, so StartFreqOut is never above StopFreqOut whatever
        ' branch produced them.
        If StartFreq > StopFreq Then
            StartFreqOut = CUInt(StopFreq)
            StopFreqOut = CUInt(StartFreq)
        Else
            StartFreqOut = CUInt(StartFreq)
            StopFreqOut = CUInt(StopFreq)
        End If

        D("SetLNBParams: Valid range " & StartFreqOut & "-" & StopFreqOut & ", LOF1: " & LOF1 & ", LOF2: " & LOF2 & ", LOFSW: " & LOFSW & ")", DebugType.ShowDate)
    End Sub

    Function IsValidFreq(FreqInKHz As UInt32, Optional ShowMsg As Boolean = True, Optional frm As Form = Nothing) As Boolean
        ' The range check includes both ends and compares kHz against K applied to the stored
        ' range limits.
        If (FreqInKHz >= K(SD.LNB.START_RANGE) And FreqInKHz <= K(SD.LNB.STOP_RANGE)) Then
            Return True
        Else
            If ShowMsg = True Then
                ' A topmost calling form is sent to the back first so it does not cover the
                ' message box.
                If Not IsNothing(frm) AndAlso frm.TopMost Then frm.SendToBack()
                MessageBox.Show("Out of range!" & vbNewLine & "Please check your LNB params." & vbNewLine & vbNewLine &
                        vbTab & "Frequency set: " & vbNewLine &
                        vbTab & FreqInKHz & " kHz" & vbNewLine &
                        vbTab & "Valid range: " & vbNewLine &
                        vbTab & K(SD.LNB.START_RANGE) & "-" & K(SD.LNB.STOP_RANGE) & " kHz" & vbNewLine &
                        vbTab & "LNB: " & vbNewLine &
                        vbTab & "LOF1: " & SD.LNB.LOF1 & ", LOF2: " & SD.LNB.LOF2 & ", LOFSW: " & SD.LNB.LOFSW & " kHz",
                        Nothing,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Error
                        )
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Refreshes SD.TUNER from the device's SignalInfo call when GetCaps reports that capability.
    ''' It returns False when the capability is missing, the call fails or any exception occurs, and
    ''' in those cases SD.TUNER is left unchanged.
    ''' </summary>
    Function GetSignalInfo_Public() As Boolean
        Try
            Dim retval As Boolean = False
            ' Holds objLock for the whole query. Returning from inside the SyncLock still releases
            ' the lock.
            SyncLock objLock
                If (GetCaps() And CAPS.CAPS_SIGNALINFO) <> 0 Then
                    Dim sres As New SEARCH_RESULT
                    retval = SignalInfo(sres)
                    D("GetSignalInfo_Public() Call: " & retval & "(Raw: lock = " & SD.TUNER.Lock & ", freq = " & sres.Freq & ", " & SD.TUNER.Pol & ", " & SD.TUNER.SR & ")", DebugType.ShowElapsedTime, 3)
                    If retval Then
                        SD.TUNER = ConvertToResultPlus(sres)
                        ' The raw value from the device is kept in IF_frq. Freq is then converted
                        ' using the current RO.LOF, with the oscillator passed through K, since
                        ' ReturnInMHz is False.
                        SD.TUNER.IF_frq = SD.TUNER.Freq
                        SD.TUNER.Freq = FREQ_Calc(SD.TUNER.Freq, True, False)
                        ' Polarization is taken from the manual tuner, replacing the value copied
                        ' from the SignalInfo result.
                        SD.TUNER.Pol = SD.MANUALTUNER.CurrentPol
                    End If
                    Return retval
                Else
                    Return False
                End If
            End SyncLock
        Catch ex As Exception
            D("GetSignalInfo_Public Error: " & Err.Description, DebugType.ShowError)
            Return False
        End Try
    End Function


End Module
