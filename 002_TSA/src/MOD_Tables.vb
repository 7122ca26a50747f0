' Converts numeric codes from DVB satellite tuning parameters, PMT stream types, descriptor bytes
' and CA system IDs into display strings, and scales frequency and rate values by 1000. Most
' functions are independent lookups that compare the input against fixed values and fall back to a
' marker string that shows the raw value. LNG_FUNCTION and CAS_System instead read tab-separated
' text files under a relative res folder on every call, so their results depend on the working
' directory and on the file contents. The Tag_02 functions all take the same raw byte, and each
' masks out a different bit field before its lookup.
Imports System.IO

Public Module MOD_Tables

#Region " DVB-S / DVB-S2 "
    ''' <summary>
    ''' Select Case has no Case Else, so a value outside 0 to 7 falls out of the function and
    ''' returns Nothing instead of a string.
    ''' </summary>
    Public Function RUNNINGSTATUS_FUNCTION(ByVal i As Integer) As String
        Select Case i
            Case 0 : Return "undefined"
            Case 1 : Return "not running"
            Case 2 : Return "starts in a few seconds"
            Case 3 : Return "pausing"
            Case 4 : Return "running"
            Case 5 : Return "service off-air"
            Case 6, 7 : Return "reserved for future use"
        End Select
    End Function
    ''' <summary>
    ''' Codes 1 to 13 map to code rates; any other value, including 0, yields "?/? (n)" with the raw
    ''' number so that unknown codes stay visible.
    ''' </summary>
    Public Function FEC_FUNCTION(ByVal i As Integer) As String
        If i = 1 Then Return "1/2"
        If i = 2 Then Return "2/3"
        If i = 3 Then Return "3/4"
        If i = 4 Then Return "4/5"
        If i = 5 Then Return "5/6"
        If i = 6 Then Return "6/7"
        If i = 7 Then Return "7/8"
        If i = 8 Then Return "8/9"
        If i = 9 Then Return "9/10"
        If i = 10 Then Return "1/4"
        If i = 11 Then Return "1/3"
        If i = 12 Then Return "2/5"
        If i = 13 Then Return "3/5"
        Return "?/? (" & i & ")"
    End Function
    ''' <summary>
    ''' 0 means Auto; negative codes and codes above 10 give "? (n)".
    ''' </summary>
    Public Function MDL_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Auto"
        If i = 1 Then Return "QPSK"
        If i = 2 Then Return "8PSK"
        If i = 3 Then Return "16APSK"
        If i = 4 Then Return "32APSK"
        If i = 5 Then Return "S2-QPSK"
        If i = 6 Then Return "T-QPSK"
        If i = 7 Then Return "T-8PSK"
        If i = 8 Then Return "T-16PSK"
        If i = 9 Then Return "D-TV DSS"
        If i = 10 Then Return "BPSK"
        Return "? (" & i & ")"
    End Function
    Public Function POL_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Horizontal"
        If i = 1 Then Return "Vertical"
        If i = 2 Then Return "Left"
        If i = 3 Then Return "Right"
        Return "? (" & i & ")"
    End Function
    ''' <summary>
    ''' Maps text codes to numbers, the reverse direction of POL_FUNCTION: HOR and LFT both give 0,
    ''' VER and RGT both give 1, and any other string, including an empty one, also gives 0, so the
    ''' result alone does not distinguish these inputs.
    ''' </summary>
    Public Function PLZ_FUNCTION(ByVal i As String) As Integer
        If i = "HOR" Then Return 0
        If i = "VER" Then Return 1
        If i = "LFT" Then Return 0
        If i = "RGT" Then Return 1
        Return 0
    End Function
    Public Function EWS_FUNCTION(ByVal i As Integer) As String
        If i = 1 Then Return "East"
        If i = 0 Then Return "West"
        Return "? (" & i & ")"
    End Function
    Public Function RLF_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Auto"
        If i = 1 Then Return "0.35"
        If i = 2 Then Return "0.25"
        If i = 3 Then Return "0.20"
        Return "? (" & i & ")"
    End Function
    Public Function PLT_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Auto"
        If i = 1 Then Return "On"
        If i = 2 Then Return "Off"
        Return "? (" & i & ")"
    End Function
    Public Function INV_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Auto"
        If i = 1 Then Return "Normal"
        If i = 2 Then Return "Inverted"
        Return "? (" & i & ")"
    End Function
    Public Function CDT_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Auto"
        If i = 1 Then Return "DVB-S"
        If i = 2 Then Return "DVB-S2"
        If i = 3 Then Return "DSS"
        If i = 4 Then Return "DVB-Turbo"
        Return "? (" & i & ")"
    End Function
    ''' <summary>
    ''' Integer division by 1000 truncates and drops the remainder, e.g. 11836500 gives 11836.
    ''' </summary>
    Public Function FRQ_FUNCTION(ByVal i As Integer) As Integer
        Return i \ 1000
    End Function
    ''' <summary>
    ''' Same truncating division as FRQ_FUNCTION, e.g. 27500000 gives 27500.
    ''' </summary>
    Public Function SBR_FUNCTION(ByVal i As Integer) As Integer
        Return i \ 1000
    End Function
    Public Function CAR_FUNCTION(ByVal i As Integer) As String
        ' Floating division keeps the fraction and "##.000" always prints three decimals; # does
        ' not force a leading zero, so 5000 gives "5.000 Mhz" but 500 gives ".500 Mhz".
        Return Format(i / 1000, "##.000") & " Mhz"
    End Function
    Public Function BTR_FUNCTION(ByVal i As Integer) As String
        ' Scales twice: the integer division first drops the last three digits and the floating
        ' division then scales again, so 38014000 becomes 38014 and then "38.014 Mbit"; the
        ' input's lowest three digits never appear.
        i = i \ 1000
        Return Format(i / 1000, "##.000") & " Mbit"
    End Function
    Public Function STT_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Transport"
        If i = 1 Then Return "Reserved"
        If i = 2 Then Return "Generic Continuos"
        If i = 3 Then Return "Generic Packetized"
        Return "? (" & i & ")"
    End Function
    Public Function COD_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "CCM"
        If i = 1 Then Return "ACM/VCM"
        Return "? (" & i & ")"
    End Function
    Public Function FRM_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Short"
        If i = 1 Then Return "Long"
        Return "? (" & i & ")"
    End Function
    Public Function AUT_FUNCTION(ByVal i As Integer) As String
        If i = 0 Then Return "Audio > Undefined (Normal)"
        If i = 1 Then Return "Audio > Clean Effects"
        If i = 2 Then Return "Audio > Hearing Impaired"
        If i = 3 Then Return "Audio > Visual Impaired Comentary"
        Return "? (" & i & ")"
    End Function
#End Region

    ''' <summary>
    ''' The stream type arrives as decimal text and is matched by exact string equality, so "27"
    ''' matches but "027" or " 27" fall through; every unlisted code gets the final fallback.
    ''' </summary>
    Public Function StreamType(ByVal ST As String) As String
        If (ST = "0") Then Return "PCR"
        If (ST = "1") Then Return "ISO/IEC 11172 Video (MPEG-1)"
        If (ST = "2") Then Return "ITU-T Rec. H.262 | ISO/IEC 13818-2 (MPEG-2) Video"
        If (ST = "3") Then Return "ISO/IEC 11172 Audio (MPEG-1)"
        If (ST = "4") Then Return "ISO/IEC 13818-3 Audio (MPEG-2)"
        If (ST = "5") Then Return "ITU-T Rec. H.222.0 - MPEG-2 private table sections"
        If (ST = "6") Then Return "ITU-T Rec. H.222.0 | ISO/IEC 13818-1 PES packets containing private data"
        If (ST = "7") Then Return "MHEG Packets"
        If (ST = "8") Then Return "MPEG-2 Annex A DSM CC"
        If (ST = "9") Then Return "ITU-T Rec. H.222.1"
        If (ST = "10") Then Return "ISO/IEC 13818-6 type A"
        If (ST = "11") Then Return "ISO/IEC 13818-6 type B"
        If (ST = "12") Then Return "ISO/IEC 13818-6 type C"
        If (ST = "13") Then Return "ISO/IEC 13818-6 type D"
        If (ST = "14") Then Return "ISO/IEC 13818-1 (MPEG-2) auxiliary"
        If (ST = "15") Then Return "ISO/IEC 13818-7 Audio with ADTS transport syntax"
        If (ST = "16") Then Return "ISO/IEC 14496-2 (MPEG-4) Visual"
        If (ST = "17") Then Return "MPEG-4 Audio (mp4a)"
        If (ST = "27") Then Return "AVC video stream conform ITU-T Rec. H.264"
        If (ST = "28") Then Return "ISO/IEC 14496-3 Audio"
        If (ST = "29") Then Return "ISO/IEC 14496-17 Text"
        If (ST = "30") Then Return "Auxiliary video stream as defined in ISO/IEC 23002-3"
        If (ST = "31") Then Return "SVC video sub-bitstream of an AVC video stream conform ITU-T Rec. H.264"
        If (ST = "32") Then Return "MVC video sub-bitstream of an AVC video stream conform ITU-T Rec. H.264"
        If (ST = "33") Then Return "Video stream conforming to one or more profiles as defined in ITU-T Rec T.800"
        If (ST = "36") Then Return "H265 Video"
        If (ST = "39") Then Return "HEVC/H.265 Video (experimental)"
        ' 129 is the only code above 39 with its own entry.
        If (ST = "129") Then Return "User Private"
        Return "Use private"
    End Function

    ''' <summary>
    ''' Also keyed by decimal text; codes above 14 and non-matching strings give "Unknown".
    ''' </summary>
    Public Function LinkageType(ByVal ST As String) As String
        If (ST = "0") Then Return "Reserved"
        If (ST = "1") Then Return "Information Service"
        If (ST = "2") Then Return "EPG Service"
        If (ST = "3") Then Return "CA Replacement Service"
        If (ST = "4") Then Return "TS containing complete Network/Bouquet SI"
        If (ST = "5") Then Return "service replacement service"
        If (ST = "6") Then Return "data broadcast service"
        If (ST = "7") Then Return "RCS Map"
        If (ST = "8") Then Return "mobile hand-over"
        If (ST = "9") Then Return "System Software Update Service"
        If (ST = "10") Then Return "TS containing SSU BAT or NIT"
        If (ST = "11") Then Return "IP/MAC Notification Service"
        If (ST = "12") Then Return "TS containing INT BAT or NIT"
        If (ST = "13") Then Return "event linkage"
        If (ST = "14") Then Return "extended event linkage"
        Return "Unknown"
    End Function

    ''' <summary>
    ''' Scans the file line by line on every call and returns the second tab-separated column of the
    ''' first line whose first column equals i exactly. If no line matches, the input is returned
    ''' unchanged, and if the file is missing the result is "-error-".
    ''' </summary>
    Public Function LNG_FUNCTION(ByVal i As String) As String
        ' Relative path, resolved against the process working directory, not the executable's
        ' folder.
        Dim Path As String = "res\LNG_ISO639.txt"
        If File.Exists(Path) Then
            Using Reader As New StreamReader(Path)
                While Reader.Peek <> -1
                    Dim Data() As String = Split(Reader.ReadLine, vbTab)
                    If Data(0) = i Then Return Data(1)
                End While
            End Using
            Return i
        End If
        Return "-error-"
    End Function

    Public Function Tag_02_FrameRate(ByVal i As Integer) As String
        ' Mask 120 keeps bits 3 to 6, and dividing by 8 shifts them down to 0 to 15; e.g. 27 And
        ' 120 = 24, 24 \ 8 = 3, giving "25.00". Results 9 to 15 return Reserved.
        i = (i And 120) \ 8
        If i = 0 Then Return "Forbidden"
        If i = 1 Then Return "23.976"
        If i = 2 Then Return "24.00"
        If i = 3 Then Return "25.00"
        If i = 4 Then Return "29.97"
        If i = 5 Then Return "30.00"
        If i = 6 Then Return "50.00"
        If i = 7 Then Return "59.94"
        If i = 8 Then Return "60.00"
        Return "Reserved (" & i & ")"
    End Function
    Public Function Tag_02_MultiFrame(ByVal i As Integer) As String
        ' Takes bit 7 of the same byte. Mask-and-divide leaves only 0 or 1, so the "?" fallback is
        ' not reached; the single-bit functions below follow the same pattern.
        i = (i And 128) \ 128
        If i = 0 Then Return "False"
        If i = 1 Then Return "True"
        Return "? (" & i & ")"
    End Function
    Public Function Tag_02_Mpeg1(ByVal i As Integer) As String
        i = (i And 4) \ 4
        If i = 0 Then Return "False"
        If i = 1 Then Return "True"
        Return "? (" & i & ")"
    End Function
    Public Function Tag_02_Constraint(ByVal i As Integer) As String
        i = (i And 2) \ 2
        If i = 0 Then Return "False"
        If i = 1 Then Return "True"
        Return "? (" & i & ")"
    End Function
    Public Function Tag_02_StillPic(ByVal i As Integer) As String
        i = (i And 1) \ 1
        If i = 0 Then Return "False"
        If i = 1 Then Return "True"
        Return "? (" & i & ")"
    End Function
    Public Function Tag_02_Profile(ByVal i As Integer) As String
        ' Integer division by 16 keeps the upper four bits of a byte; e.g. 72 \ 16 = 4 gives
        ' "Main", and 0 or 6 to 15 give Reserved.
        i = i \ 16
        If i = 1 Then Return "High"
        If i = 2 Then Return "Spatially Scalable"
        If i = 3 Then Return "SNR Scalable"
        If i = 4 Then Return "Main"
        If i = 5 Then Return "Simple"
        Return "Reserved (" & i & ")"
    End Function
    Public Function Tag_02_Level(ByVal i As Integer) As String
        ' Keeps the lower four bits; e.g. 72 And 15 = 8 gives "Main", so one byte of 72 decodes as
        ' Main profile at Main level.
        i = (i And 15)
        If i = 4 Then Return "High"
        If i = 6 Then Return "High 1440"
        If i = 8 Then Return "Main"
        If i = 10 Then Return "Low"
        Return "Reserved (" & i & ")"
    End Function
    Public Function Tag_02_Chroma(ByVal i As Integer) As String
        ' Takes the top two bits of a byte, so byte input gives only 0 to 3; e.g. 80 And 192 = 64,
        ' 64 \ 64 = 1, giving "4:2:0".
        i = (i And 192) \ 64
        If i = 0 Then Return "Reserved"
        If i = 1 Then Return "4:2:0"
        If i = 2 Then Return "4:2:2"
        If i = 3 Then Return "4:4:4"
        Return "Unknown (" & i & ")"
    End Function
    Public Function Tag_02_FRateExt(ByVal i As Integer) As String
        i = (i And 32) \ 32
        If i = 0 Then Return "False"
        If i = 1 Then Return "True"
        Return "? (" & i & ")"
    End Function

    ''' <summary>
    ''' Each line holds a start code, an end code and a name, separated by tabs. Four characters
    ''' after a two-character prefix such as 0x are parsed as hex. Returns the name from the first
    ''' inclusive range that contains i, "&lt;no found&gt;" when no range does, or a message naming
    ''' the path when the file is missing.
    ''' </summary>
    Public Function CAS_System(ByVal i As Integer) As String
        Dim Path As String = "res\CA_providers.txt"
        If File.Exists(Path) Then
            Using Reader As New StreamReader(Path)
                While Reader.Peek <> -1
                    Dim Data() As String = Split(Reader.ReadLine, vbTab)
                    Dim Init As Integer = Convert.ToInt32(Data(0).Substring(2, 4), 16)
                    Dim Finit As Integer = Convert.ToInt32(Data(1).Substring(2, 4), 16)
                    ' Both bounds are inclusive, and where ranges overlap the earlier line in the
                    ' file wins.
                    If i >= Init And i <= Finit Then Return Data(2)
                End While
            End Using
            Return "<no found>"
        Else
            D("File Does Not Exist: " & Path)
            Return "<" & Path & " no found>"
        End If

    End Function

End Module
