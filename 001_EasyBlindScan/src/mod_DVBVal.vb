''' <summary>
''' Turns the numeric tuning and signal values of a scan result into display text, and holds the
''' enumerations those numbers are matched against. Each function is independent and keeps no shared
''' state, so they can be called in any order. Frequency, symbol-rate, width and bit-rate values are
''' divided by K(1) or M(1) before formatting. Where a code is not recognised, most converters
''' return the number itself as text instead of failing. StdType and Modulation also take a
''' tpFormat, which picks the naming used by a target format. Output follows the current culture's
''' number formatting.
''' </summary>
Public Module mod_DVBVal
    ''' <summary>
    ''' Divides Value by K(1) in both modes. With ReturnDecimals it keeps three decimals. Without
    ''' it, Math.Round rounds to the nearest even integer at a midpoint, so a quotient of 11727.5
    ''' gives "11728" and 11726.5 gives "11726".
    ''' </summary>
    Public Function Freq(Value As Double, Optional ByVal ShowText As Boolean = False, Optional ByVal ReturnDecimals As Boolean = True) As String
        Select Case ReturnDecimals
            Case True
                Value /= K(1)
                If ShowText Then
                    ' The "#####.000" pattern always shows three decimals, so 11727.5 becomes
                    ' "11727.500". The # placeholders drop a leading zero, so a quotient of 0.5
                    ' shows as ".500".
                    Return Format(Math.Round(Value, 3), "#####.000") & " MHz"
                Else
                    Return Format(Math.Round(Value, 3), "#####.000")
                End If
            Case Else
                If ShowText Then
                    Return Math.Round(Value / K(1)) & " MHz"
                Else
                    Return Math.Round(Value / K(1))
                End If
        End Select
    End Function
    ''' <summary>
    ''' With ShowDecimals the quotient is returned unrounded, in the culture's default number text,
    ''' so it can carry any number of decimals. Without it, Math.Round rounds midpoints to the even
    ''' integer, as in Freq.
    ''' </summary>
    Public Function SR(Value As Double, Optional ByVal ShowText As Boolean = False, Optional ByVal ShowDecimals As Boolean = True) As String
        If ShowText Then
            If ShowDecimals Then
                Return Value / K(1) & " KS/s"
            Else
                Return Math.Round(Value / K(1)) & " KS/s"
            End If
        Else
            If ShowDecimals Then
                Return Value / K(1)
            Else
                Return Math.Round(Value / K(1))
            End If
        End If
    End Function
    Public Function SNR(Value As Double, Optional ByVal ShowText As Boolean = False) As String
        ' Value is a Double, so the result of Replace is converted back to a number before
        ' formatting.
        Value = Replace(Value, ".", Application.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ' FormatNumber keeps exactly one decimal, so 12.34 gives "12.3" and 12 gives "12.0".
        If ShowText Then
            Return FormatNumber(Value, 1) & " dB"
        Else
            Return FormatNumber(Value, 1)
        End If
    End Function
    ''' <summary>
    ''' proMode gives a short scientific form with sentinel texts; otherwise a fixed seven-decimal
    ''' form, so 0.0000123 gives "0.0000123".
    ''' </summary>
    Public Function BER(Value As Double, Optional ByVal proMode As Boolean = False) As String
        If proMode Then
            ' The formatted text is built first and then replaced by a sentinel for special
            ' values, so the checks below take priority over it. For example, 0.000123 gives
            ' "1.2E-4".
            Dim p As String = Format(Value, "0.0E-0")
            ' A value of exactly 1, or of 10 or more, is shown as "Null". Values between 1 and 10
            ' still go through the scientific format.
            If Value = 1 Or Value >= 10 Then
                p = "Null"
            ElseIf Value = 0 Then
                p = "<1.0E-7"
            End If
            Return p
        Else
            Return FormatNumber(Value, 7)
        End If

    End Function
    Public Function CuentaLetras(ByVal frase As String, ByVal letra As String, Optional ignoreCase As Boolean = False) As Integer
        If ignoreCase Then
            ' Counts matches by how much shorter the text gets once letra is removed. A letra of
            ' several characters adds its length for each match, so "abab" with "ab" gives 4. With
            ' ignoreCase set, both strings are lowercased, so matching ignores case.
            Return Len(frase) - Len(Replace(LCase(frase), LCase(letra), ""))
        Else
            ' Same length-difference count, with Replace comparing exactly. "Aa" with "a" removes
            ' one character, so it gives 1.
            Return Len(frase) - Len(Replace(frase, letra, ""))
        End If
    End Function
    ''' <summary>
    ''' Zero means a single input stream. Any other count is shown as "MIS: n inputs", so 3 gives
    ''' "MIS: 3 inputs".
    ''' </summary>
    Public Function InputStream(Value As UInt32) As String
        If Value = 0 Then
            Return "Single"
        Else
            InputStream = Value
            Return "MIS: " & Value & " inputs"
        End If
    End Function
    ''' <summary>
    ''' FormatNumber fixes three decimals after dividing by K(1). Digit grouping follows the
    ''' regional default.
    ''' </summary>
    Public Function CarrierWidth(Value As Double, Optional ByVal ShowText As Boolean = False) As String
        If ShowText Then
            Return FormatNumber(Value / K(1), 3) & " MHz"
        Else
            Return FormatNumber(Value / K(1), 3)
        End If
    End Function
    ''' <summary>
    ''' The third FormatNumber argument forces a leading digit, so a quotient of 0.5 shows as
    ''' "0.500" and not ".500".
    ''' </summary>
    Public Function BitRate(Value As Double, Optional ByVal ShowText As Boolean = False) As String
        If ShowText Then
            Return FormatNumber(Value / M(1), 3, True) & " Mbit/s"
        Else
            Return FormatNumber(Value / M(1), 3, True)
        End If
    End Function
    ''' <summary>
    ''' Passes the value through unrounded, adding the unit only when asked.
    ''' </summary>
    Public Function RFLevel(Value As Double, Optional ByVal ShowText As Boolean = False) As String
        If ShowText Then
            Return Value & " dBm"
        Else
            Return Value
        End If
    End Function
    ''' <summary>
    ''' Values outside -1 to 3 give "Unknown". Because POL_18V and POL_13V share values with POL_H
    ''' and POL_V, they display as "Horizontal" and "Vertical".
    ''' </summary>
    Public Function Pol(Value As Integer) As String
        Select Case Value
            Case POLARIZATION.POL_NONE
                Return "?"
            Case POLARIZATION.POL_H
                Return "Horizontal"
            Case POLARIZATION.POL_V
                Return "Vertical"
            Case POLARIZATION.POL_L
                Return "Left"
            Case POLARIZATION.POL_R
                Return "Right"
            Case Else
                Return "Unknown"
        End Select
    End Function
    ''' <summary>
    ''' POL_18V and POL_13V reuse 0 and 1, so they cannot be told apart from POL_H and POL_V once
    ''' stored as a number.
    ''' </summary>
    Public Enum POLARIZATION
        POL_NONE = -1
        POL_H = 0
        POL_V = 1
        POL_L = 2
        POL_R = 3
        POL_18V = 0
        POL_13V = 1
    End Enum
    ''' <summary>
    ''' The naming depends on Formato. None gives full standard names for every STD_TYPE member. The
    ''' file-format group names only Auto, DVB-S and DVB-S2. Any tpFormat not listed, such as
    ''' SmartDVB_BS, gives "Null".
    ''' </summary>
    Public Function StdType(value As UInt32, Optional Formato As tpFormat = tpFormat.None) As String
        Select Case Formato
            Case tpFormat.None
                Select Case value
                    Case STD_TYPE.STD_AUTO
                        Return "Auto"
                    Case STD_TYPE.STD_DVBS
                        Return "DVB-S"
                    Case STD_TYPE.STD_DVBS2
                        Return "DVB-S2"
                    Case STD_TYPE.STD_DSS
                        Return "DirectTV"
                    Case STD_TYPE.STD_TURBO
                        Return "DVB Turbo"
                    Case STD_TYPE.STD_DC2
                        Return "Digicipher II"
                    Case STD_TYPE.STD_DVBT
                        Return "DVB-T"
                    Case STD_TYPE.STD_DVBT2
                        Return "DVB-T2"
                    Case STD_TYPE.STD_DVBC
                        Return "DVB-C"
                    Case STD_TYPE.STD_DVBC2
                        Return "DVB-C2"
                    Case STD_TYPE.STD_ATSC
                        Return "ATSC"
                    Case STD_TYPE.STD_ISDBT
                        Return "ISDB-T"
                    Case STD_TYPE.STD_ISDBS
                        Return "ISDB-S"
                    Case Else
                        ' An unmatched code comes back as its number in text, for example 13 gives
                        ' "13".
                        Return value
                End Select
            ' Only three standards have names here, and DVB-S2 is shortened to "S2". STD_DVBT (6)
            ' under AltDVB therefore comes back as "6".
            Case tpFormat.AltDVB, tpFormat.DVBDream, tpFormat.DVBViewer, tpFormat.SmartDVB, tpFormat.Xml

                Select Case value
                    Case STD_TYPE.STD_AUTO
                        Return "Auto"
                    Case STD_TYPE.STD_DVBS
                        Return "DVB-S"
                    Case STD_TYPE.STD_DVBS2
                        Return "S2"
                    Case Else
                        Return value
                End Select
            Case Else
                Return "Null"
        End Select
    End Function
    ''' <summary>
    ''' DVBDream uses its own 0 to 7 numbering, which agrees with MOD_TYPE only for 0 to 4. For
    ''' example, 5 is "NBC_QPSK" here but "QPSK-S2" in the other formats. The formats in the second
    ''' group return the number for unknown codes.
    ''' </summary>
    Public Function Modulation(Value As UInt32, Optional ByVal Formato As tpFormat = tpFormat.None) As String
        Select Case Formato
            Case tpFormat.DVBDream
                ' A DVBDream value above 7 matches no case here and falls through to the "Error"
                ' return after the outer Select.
                Select Case Value
                    Case 0
                        Return "Auto"
                    Case 1
                        Return "QPSK"
                    Case 2
                        Return "8PSK"
                    Case 3
                        Return "16APSK"
                    Case 4
                        Return "32APSK"
                    Case 5
                        Return "NBC_QPSK"
                    Case 6
                        Return "Turbo-QPSK"
                    Case 7
                        Return "Turbo-8PSK"
                End Select
            Case tpFormat.AltDVB, tpFormat.None, tpFormat.DVBViewer, tpFormat.SmartDVB, tpFormat.Xml

                Select Case Value
                    Case MOD_TYPE.MOD_AUTO
                        Return "Auto"
                    Case MOD_TYPE.MOD_QPSK
                        Return "QPSK"
                    Case MOD_TYPE.MOD_8PSK
                        Return "8PSK"
                    Case MOD_TYPE.MOD_16APSK
                        Return "16APSK"
                    Case MOD_TYPE.MOD_32APSK
                        Return "32APSK"
                    Case MOD_TYPE.MOD_QPSK2
                        Return "QPSK-S2"
                    Case MOD_TYPE.MOD_QPSK_T
                        Return "TurboQPSK"
                    Case MOD_TYPE.MOD_8PSK_T
                        Return "Turbo8PSK"
                    ' MOD_16QAM_T and MOD_16PSK_T share the value 8, so both reach this case and
                    ' display "Turbo16PSK".
                    Case MOD_TYPE.MOD_16QAM_T
                        Return "Turbo16PSK"
                    Case MOD_TYPE.MOD_DSS
                        Return "DirectTV-DSS"
                    Case MOD_TYPE.MOD_BPSK
                        Return "BPSK"
                    Case MOD_TYPE.MOD_OQPSK
                        Return "Offset QPSK"
                    Case MOD_TYPE.MOD_DC2_COMBO
                        Return "Digicipher II Combo"
                    Case MOD_TYPE.MOD_DC2_SPLIT_I
                        Return "Digicipher II Split(I)"
                    Case MOD_TYPE.MOD_DC2_SPLIT_Q
                        Return "Digicipher II Split(Q)"
                    Case MOD_TYPE.MOD_DC2_OQPSK
                        Return "Digicipher II Offset QPSK"
                    Case MOD_TYPE.MOD_8VSB
                        Return "8-Level Vestigial Sideband"
                    Case MOD_TYPE.MOD_16VSB
                        Return "16-Level Vestigial Sideband"
                    Case MOD_TYPE.MOD_16QAM
                        Return "16QAM"
                    Case MOD_TYPE.MOD_32QAM
                        Return "32QAM"
                    Case MOD_TYPE.MOD_64QAM
                        Return "64QAM"
                    Case MOD_TYPE.MOD_128QAM
                        Return "128QAM"
                    Case MOD_TYPE.MOD_256QAM
                        Return "256QAM"
                    Case MOD_TYPE.MOD_512QAM
                        Return "512QAM"
                    Case MOD_TYPE.MOD_1024QAM
                        Return "1024QAM"
                    Case MOD_TYPE.MOD_4096QAM
                        Return "4096QAM"
                    Case MOD_TYPE.MOD_VLSNR
                        Return "VL-SNR"
                    Case MOD_TYPE.MOD_64APSK
                        Return "64APSK"
                    Case MOD_TYPE.MOD_128APSK
                        Return "128APSK"
                    Case MOD_TYPE.MOD_256APSK
                        Return "256APSK"
                    Case MOD_TYPE.MOD_8PSK_L
                        Return "8APSK_L"
                    Case MOD_TYPE.MOD_16APSK_L
                        Return "16APSK_L"
                    Case MOD_TYPE.MOD_32APSK_L
                        Return "32APSK_L"
                    Case MOD_TYPE.MOD_64APSK_L
                        Return "64APSK_L"
                    Case MOD_TYPE.MOD_256APSK_L
                        Return "256APSK_L"
                    Case MOD_TYPE.MOD_1024APSK
                        Return "1024APSK"
                    Case Else
                        Return Value
                End Select
        End Select
        ' Reached for DVBDream values above 7 and for a tpFormat not listed above, such as
        ' SmartDVB_BS.
        Return "Error"
    End Function
    ''' <summary>
    ''' Selects the naming used by StdType and Modulation. SmartDVB_BS appears in neither function's
    ''' case lists.
    ''' </summary>
    Public Enum tpFormat
        None = 0
        AltDVB = 1
        DVBDream = 2
        DVBViewer = 3
        SmartDVB = 4
        SmartDVB_BS = 5
        Xml = 6
    End Enum
    Public Enum MOD_TYPE
        MOD_AUTO = 0
        MOD_QPSK = 1
        MOD_8PSK = 2
        MOD_16APSK = 3
        MOD_32APSK = 4
        MOD_QPSK2 = 5
        MOD_QPSK_T = 6
        MOD_8PSK_T = 7
        MOD_16QAM_T = 8
        ''' <summary>
        ''' Duplicate of MOD_16QAM_T's value 8, so the two names are interchangeable as numbers.
        ''' </summary>
        MOD_16PSK_T = 8
        MOD_DSS = 9
        MOD_BPSK = 10
        MOD_OQPSK = 11
        MOD_DC2_COMBO = 12
        MOD_DC2_SPLIT_I = 13
        MOD_DC2_SPLIT_Q = 14
        MOD_DC2_OQPSK = 15
        MOD_8VSB = 16
        MOD_16VSB = 17
        MOD_16QAM = 18
        MOD_32QAM = 19
        MOD_64QAM = 20
        MOD_128QAM = 21
        MOD_256QAM = 22
        MOD_512QAM = 23
        MOD_1024QAM = 24
        MOD_4096QAM = 25
        MOD_VLSNR = 26
        MOD_64APSK = 27
        MOD_128APSK = 28
        MOD_256APSK = 29
        MOD_8PSK_L = 30
        MOD_16APSK_L = 31
        MOD_32APSK_L = 32
        MOD_64APSK_L = 33
        MOD_256APSK_L = 34
        MOD_1024APSK = 35
    End Enum
    ''' <summary>
    ''' The rate text is built in the function's own return variable, so the NumOnly step below can
    ''' reuse it. An unknown code becomes its number in text.
    ''' </summary>
    Public Function FEC(Value As UInt32, Optional ByVal NumOnly As Boolean = False) As String
        Select Case Value
            Case VITERBIRATE_TYPE.VR_AUTO
                FEC = "Auto"
            Case VITERBIRATE_TYPE.VR_1_2
                FEC = "1/2"
            Case VITERBIRATE_TYPE.VR_2_3
                FEC = "2/3"
            Case VITERBIRATE_TYPE.VR_3_4
                FEC = "3/4"
            Case VITERBIRATE_TYPE.VR_4_5
                FEC = "4/5"
            Case VITERBIRATE_TYPE.VR_5_6
                FEC = "5/6"
            Case VITERBIRATE_TYPE.VR_6_7
                FEC = "6/7"
            Case VITERBIRATE_TYPE.VR_7_8
                FEC = "7/8"
            Case VITERBIRATE_TYPE.VR_8_9
                FEC = "8/9"
            Case VITERBIRATE_TYPE.VR_9_10
                FEC = "9/10"
            Case VITERBIRATE_TYPE.VR_1_4
                FEC = "1/4"
            Case VITERBIRATE_TYPE.VR_1_3
                FEC = "1/3"
            Case VITERBIRATE_TYPE.VR_2_5
                FEC = "2/5"
            Case VITERBIRATE_TYPE.VR_3_5
                FEC = "3/5"
            Case VITERBIRATE_TYPE.VR_5_9
                FEC = "5/9"
            Case VITERBIRATE_TYPE.VR_7_9
                FEC = "7/9"
            Case VITERBIRATE_TYPE.VR_8_15
                FEC = "8/15"
            Case VITERBIRATE_TYPE.VR_11_15
                FEC = "11/15"
            Case VITERBIRATE_TYPE.VR_13_18
                FEC = "13/18"
            Case VITERBIRATE_TYPE.VR_9_20
                FEC = "9/20"
            Case VITERBIRATE_TYPE.VR_11_20
                FEC = "11/20"
            Case VITERBIRATE_TYPE.VR_23_36
                FEC = "23/36"
            Case VITERBIRATE_TYPE.VR_25_36
                FEC = "25/36"
            Case VITERBIRATE_TYPE.VR_13_45
                FEC = "13/45"
            Case VITERBIRATE_TYPE.VR_26_45
                FEC = "26/45"
            Case VITERBIRATE_TYPE.VR_28_45
                FEC = "28/45"
            Case VITERBIRATE_TYPE.VR_32_45
                FEC = "32/45"
            Case VITERBIRATE_TYPE.VR_77_90
                FEC = "77/90"
            Case Else
                FEC = Value
        End Select
        Select Case NumOnly
            Case True
                ' NumOnly removes the slash and then every "0", so "3/4" gives "34", "9/10" gives
                ' "91" and "9/20" gives "92". "Auto" is unchanged, and an unknown code such as 40
                ' gives "4".
                Return Replace(Replace(FEC, "/", ""), "0", "")
            Case Else
                Return FEC
        End Select
    End Function
    ''' <summary>
    ''' Maps the four STRM_TYPE codes to names. Any other value comes back as its number in text.
    ''' </summary>
    Public Function StreamType(Value As UInt32) As String
        Select Case Value
            Case STRM_TYPE.TRANSPORT_STREAM
                Return "Transport"
            Case STRM_TYPE.RESERVED_STREAM
                Return "Reserved"
            Case STRM_TYPE.GEN_CONT_STREAM
                Return "Continous"
            Case STRM_TYPE.GEN_PCKT_STREAM
                Return "Packetized"
            Case Else
                Return Value
        End Select

    End Function
    ''' <summary>
    ''' INV_OFF (1) is shown as "Normal" and INV_ON (2) as "Inverted". Other codes come back as
    ''' numbers.
    ''' </summary>
    Public Function SpectralInversion(Value As UInt32) As String
        Select Case Value
            Case INV_TYPE.INV_AUTO
                Return "Auto"
            Case INV_TYPE.INV_OFF
                Return "Normal"
            Case INV_TYPE.INV_ON
                Return "Inverted"
            Case Else
                Return Value
        End Select

    End Function
    ''' <summary>
    ''' Codes 0 to 2 follow PILOT_TYPE. Anything else is returned as its number in text.
    ''' </summary>
    Public Function Pilot(Value As UInt32) As String
        Select Case Value
            Case PILOT_TYPE.PILOT_AUTO
                Return "Auto"
            Case PILOT_TYPE.PILOT_OFF
                Return "OFF"
            Case PILOT_TYPE.PILOT_ON
                Return "ON"
            Case Else
                Return Value
        End Select

    End Function
    ''' <summary>
    ''' Each ROLLOFF_TYPE code maps to a roll-off factor with two decimals, so 1 gives "0.35" and 6
    ''' gives "0.05". Codes above 6 come back as numbers.
    ''' </summary>
    Public Function RollOff(Value As UInt32) As String
        Select Case Value
            Case ROLLOFF_TYPE.ROLLOFF_AUTO
                Return "Auto"
            Case ROLLOFF_TYPE.ROLLOFF_35
                Return "0.35"
            Case ROLLOFF_TYPE.ROLLOFF_25
                Return "0.25"
            Case ROLLOFF_TYPE.ROLLOFF_20
                Return "0.20"
            Case ROLLOFF_TYPE.ROLLOFF_15
                Return "0.15"
            Case ROLLOFF_TYPE.ROLLOFF_10
                Return "0.10"
            Case ROLLOFF_TYPE.ROLLOFF_5
                Return "0.05"
            Case Else
                Return Value
        End Select

    End Function
    ''' <summary>
    ''' These have the same numbers as STD_TYPE.STD_DVBT (6) and STD_TYPE.STD_DVBS (1).
    ''' </summary>
    Public Const DVBT_T2 As Integer = 6
    Public Const DVBS_S2 As Integer = 1
    ''' <summary>
    ''' 0 is a long frame and 1 a short frame, as in FRAME_TYPE. Other values come back as numbers.
    ''' </summary>
    Public Function FrameType(Value As UInt32) As String
        Select Case Value
            Case FRAME_TYPE.LONG_FRAME
                Return "Long Frame"
            Case FRAME_TYPE.SHORT_FRAME
                Return "Short Frame"
            Case Else
                Return Value
        End Select
    End Function
    Public Enum FRAME_TYPE
        LONG_FRAME = 0
        SHORT_FRAME = 1
    End Enum
    ''' <summary>
    ''' Because VCM shares ACM's value 1, a VCM code displays as "ACM".
    ''' </summary>
    Public Function CodingType(Value As UInt32) As String
        Select Case Value
            Case CODING_TYPE.CCM
                Return "CCM"
            Case CODING_TYPE.ACM
                Return "ACM"
            Case Else
                Return Value
        End Select
    End Function
    Public Enum CODING_TYPE
        CCM = 0
        ACM = 1
        VCM = 1
    End Enum
    Public Enum STRM_TYPE
        TRANSPORT_STREAM = 0
        RESERVED_STREAM = 1
        GEN_CONT_STREAM = 2
        GEN_PCKT_STREAM = 3
    End Enum
    ''' <summary>
    ''' Treats the value as an on/off flag: 0 gives "OFF" and 1 gives "ON". Any other value is
    ''' returned as its number.
    ''' </summary>
    Public Function ISSYI(Value As UInt32) As String
        Select Case Value
            Case 0
                Return "OFF"
            Case 1
                Return "ON"
            Case Else
                Return Value
        End Select
    End Function
    ''' <summary>
    ''' Same flag mapping as ISSYI: 0 gives "OFF", 1 gives "ON", and anything else its number.
    ''' </summary>
    Public Function NPD(Value As UInt32) As String
        Select Case Value
            Case 0
                Return "OFF"
            Case 1
                Return "ON"
            Case Else
                Return Value
        End Select
    End Function
    ''' <summary>
    ''' The codes are not ordered by rate. 1 to 9 cover 1/2 to 9/10, and from 10 on come the lower
    ''' and finer rates, so FEC must match these exact values.
    ''' </summary>
    Public Enum VITERBIRATE_TYPE
        VR_AUTO = 0
        VR_1_2 = 1
        VR_2_3 = 2
        VR_3_4 = 3
        VR_4_5 = 4
        VR_5_6 = 5
        VR_6_7 = 6
        VR_7_8 = 7
        VR_8_9 = 8
        VR_9_10 = 9
        VR_1_4 = 10
        VR_1_3 = 11
        VR_2_5 = 12
        VR_3_5 = 13
        VR_5_9 = 14
        VR_7_9 = 15
        VR_8_15 = 16
        VR_11_15 = 17
        VR_13_18 = 18
        VR_9_20 = 19
        VR_11_20 = 20
        VR_23_36 = 21
        VR_25_36 = 22
        VR_13_45 = 23
        VR_26_45 = 24
        VR_28_45 = 25
        VR_32_45 = 26
        VR_77_90 = 27
    End Enum
    ''' <summary>
    ''' Auto is 0, so "off" is 1 and "on" is 2, not 0 and 1.
    ''' </summary>
    Public Enum INV_TYPE
        INV_AUTO = 0
        INV_OFF = 1
        INV_ON = 2
    End Enum
    Public Enum PILOT_TYPE
        PILOT_AUTO = 0
        PILOT_OFF = 1
        PILOT_ON = 2
    End Enum
    Public Enum ROLLOFF_TYPE
        ROLLOFF_AUTO = 0
        ROLLOFF_35 = 1
        ROLLOFF_25 = 2
        ROLLOFF_20 = 3
        ROLLOFF_15 = 4
        ROLLOFF_10 = 5
        ROLLOFF_5 = 6
    End Enum
    ''' <summary>
    ''' StdType's None branch names every member. Its file-format branch names only 0 to 2.
    ''' </summary>
    Public Enum STD_TYPE
        STD_AUTO = 0
        STD_DVBS = 1
        STD_DVBS2 = 2
        STD_DSS = 3
        STD_TURBO = 4
        STD_DC2 = 5
        STD_DVBT = 6
        STD_DVBT2 = 7
        STD_DVBC = 8
        STD_DVBC2 = 9
        STD_ATSC = 10
        STD_ISDBT = 11
        STD_ISDBS = 12
    End Enum
    'DVB-T Related
    Public Enum HIERARCHY_TYPE
        ''' <summary>
        ''' Only HIERARCHY_NONE has an explicit value. The rest count up from it, so HIERARCHY_4 is
        ''' 3, not 4.
        ''' </summary>
        HIERARCHY_NONE = 0
        HIERARCHY_1
        HIERARCHY_2
        HIERARCHY_4
    End Enum
    ''' <summary>
    ''' Values count up from GUARD_AUTO = 0 in the order listed, so GUARD_1_4 is 4, GUARD_1_128 is 5
    ''' and GUARD_1_64 is 8.
    ''' </summary>
    Public Enum GUARD_TYPE
        GUARD_AUTO = 0
        GUARD_1_32
        GUARD_1_16
        GUARD_1_8
        GUARD_1_4
        GUARD_1_128
        GUARD_19_128
        GUARD_19_256
        GUARD_1_64
    End Enum
    ''' <summary>
    ''' Implicit numbering from TRANSMODE_AUTO = 0 gives TRANSMODE_1K = 1 up to TRANSMODE_32K = 6.
    ''' </summary>
    Public Enum TRANSMODE_TYPE
        TRANSMODE_AUTO = 0
        TRANSMODE_1K
        TRANSMODE_2K
        TRANSMODE_4K
        TRANSMODE_8K
        TRANSMODE_16K
        TRANSMODE_32K
    End Enum
End Module
