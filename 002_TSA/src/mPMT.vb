' Decodes a Program Map Table section from one 188-byte transport stream packet into the
' module-level GetPMT array, filling one entry per successful call. dvb_PMT reads the fixed
' section fields and then walks the elementary stream loop. For each stream it calls Descriptors,
' which writes into the same GetPMT(PMT_cnt).PES(ES_cnt) slot through the shared counters, so
' ES_cnt must still point at the current stream when Descriptors runs. Once the bytes read reach
' section_length, the PMT PID and SID go back through ByRef parameters and PMT_cnt moves on to a
' fresh slot.
Imports System.Runtime.InteropServices.Marshal

Public Module mPMT

    ''' <summary>
    ''' One decoded PMT; PES holds one entry per elementary stream and is grown with ReDim Preserve
    ''' as the stream loop advances.
    ''' </summary>
    Structure PMT
        Dim status As Integer
        Dim control As Integer
        Dim demondstatus As Boolean
        Dim pk_count As Integer
        '* Table
        Dim table_id As Integer
        Dim transport_stream_id As Integer
        Dim version_number As Integer
        Dim section_length As Integer
        Dim SID As Integer
        Dim section_number As Integer
        Dim last_section_number As Integer
        Dim PCR_PID As Integer
        Dim program_info_length As Integer
        Dim PMT_PID As Integer
        Dim PES() As list
    End Structure

    Enum Tags
        ISO_639_language_descriptor = &HA
        data_stream_alignment_descriptor = &H6
        stream_identifier_descriptor = &H52
        data_broadcast_id_descriptor = &H66
        Maximum_bitrate_descriptor = &HE
        registration_descriptor = &H5
    End Enum

    ''' <summary>
    ''' One elementary stream entry: the fields of its 5-byte loop header plus whatever the
    ''' descriptor parser recognised.
    ''' </summary>
    Structure list
        Dim ES_PID As Integer
        Dim ES_stream_type As Integer
        Dim ES_info_length As Integer
        Dim descriptors As service_descriptor
    End Structure

    Structure service_descriptor
        Dim frame_rate As String
        Dim multiframe As String
        Dim lang As String
        Dim lang_ex As String
        Dim lang_type As String
        Dim max_bitrate As Integer
    End Structure

    ''' <summary>
    ''' Starts with one empty slot; dvb_PMT resizes it to PMT_cnt before filling, so index PMT_cnt
    ''' is the entry being built.
    ''' </summary>
    Public GetPMT(0) As PMT
    Public SET_PMT_PID As Integer = 0
    ''' <summary>
    ''' PMT_cnt is both the index of the PMT being filled and the number of completed ones; ES_cnt
    ''' is the stream index inside it and is reset to 0 when a PMT completes or parsing throws.
    ''' </summary>
    Friend PMT_cnt, ES_cnt As Integer

    ''' <summary>
    ''' Returns 1 when the section has been fully read and PMT_PID and SID are filled, and -1 on a
    ''' rejected packet or any exception. Data needs at least 188 bytes because the hex dump reads
    ''' all of them.
    ''' </summary>
    Public Function dvb_PMT(ByVal Data() As Byte, ByRef PMT_PID As Integer, ByRef SID As Integer) As Integer
        Try
            '===========================================================================
            '============= PMT() , 188 bytes ===========================================
            '============= Document Program Map Table (PMT) =====< ISO/IEC 13818-1 >===
            Dim col As Integer
            Dim temp As String = String.Empty
            Dim cnt As Integer
            ' Hex dump for the log: two upper-case digits per byte, with a line break after every
            ' 20 bytes.
            For cnt = 0 To 187
                temp = temp & Convert.ToString(Data(cnt), 16).PadLeft(2, "0").ToUpper() & " "
                col = col + 1
                If col = 20 Then
                    col = 0
                    temp = temp & vbCrLf
                End If
            Next
            D(temp)

            '====== PAYLOAD =========
            If Data(0) = 0 Then D("*** dvb_PMT() Error: Data(0)=0") : Return -1
            ' The top bit of byte 1 is the transport error indicator; a packet with it set is
            ' rejected.
            If (Data(1) And &H80) = &H80 Then D("*** dvb_PMT() Error: Data(1) And 128 =128") : Return -1
            ' Byte 5 is read as table_id, right after the 4-byte header and a one-byte pointer
            ' field, so only a section starting there is accepted; 2 marks a PMT.
            If Not Data(5) = 2 Then D("*** dvb_PMT() Error: NO PMT Table id!!") : Return -1

            '************************ PMT **********************
            ReDim Preserve GetPMT(PMT_cnt)
            GetPMT(PMT_cnt).table_id = Data(5)
            ' Length fields are 12 bits: the low nibble of the first byte times 256, plus the next
            ' byte. For example, bytes B0 1D give 29.
            GetPMT(PMT_cnt).section_length = (Data(6) And &HF) * 256 + Data(7)
            GetPMT(PMT_cnt).SID = Data(8) * 256 + Data(9)
            ' The version sits in bits 1-5 of byte 10. For example, C3 shifted right gives 61 hex,
            ' and masking with 1F leaves 1.
            GetPMT(PMT_cnt).version_number = (Data(10) >> 1) And &H1F
            GetPMT(PMT_cnt).section_number = Data(11)
            GetPMT(PMT_cnt).last_section_number = Data(12)
            ' PIDs are 13 bits, so only the low 5 bits of the first byte are kept.
            GetPMT(PMT_cnt).PCR_PID = (Data(13) And &H1F) * 256 + Data(14)
            GetPMT(PMT_cnt).program_info_length = (Data(15) And &HF) * 256 + Data(16)
            ' The PID comes from the packet header, not from the section body.
            GetPMT(PMT_cnt).PMT_PID = mHeader.GetHeader(Data).PID

            D("[PMT PID: " & GetPMT(PMT_cnt).PMT_PID & "]")
            D("table_id: " & GetPMT(PMT_cnt).table_id, 1)
            D("version_number: " & GetPMT(PMT_cnt).version_number, 1)
            D("section_lenght: " & GetPMT(PMT_cnt).section_length & " bytes", 1)
            D("section_number: " & GetPMT(PMT_cnt).section_number, 1)
            D("last_section_number: " & GetPMT(PMT_cnt).last_section_number, 1)
            D("PCR_PID: " & GetPMT(PMT_cnt).PCR_PID, 1)
            D("program_number: " & GetPMT(PMT_cnt).SID, 1)
            D("program_info_length: " & GetPMT(PMT_cnt).program_info_length & " bytes", 1)

            ' The stream loop starts after byte 16, where program_info_length ends, and skips the
            ' program-level descriptors that length covers.
            Dim X_base As Integer = 17 + GetPMT(PMT_cnt).program_info_length
            Dim current_section_lenght, total_section_lenght As Integer
            total_section_lenght = 0
            Dim RC As Integer
            Do While X_base > 0
                ' Each stream entry is 5 bytes: a stream type, a 13-bit PID and a 12-bit
                ' ES_info_length.
                ReDim Preserve GetPMT(PMT_cnt).PES(ES_cnt)
                GetPMT(PMT_cnt).PES(ES_cnt).ES_stream_type = Data(X_base)
                GetPMT(PMT_cnt).PES(ES_cnt).ES_PID = (Data(X_base + 1) And &H1F) * 256 + Data(X_base + 2)
                GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length = (Data(X_base + 3) And &HF) * 256 + Data(X_base + 4)
                D("======= Loop ======= Current index " & X_base, 2)
                D("ES_stream_type: " & GetPMT(PMT_cnt).PES(ES_cnt).ES_stream_type, 2)
                D("ES_PID: " & GetPMT(PMT_cnt).PES(ES_cnt).ES_PID, 2)
                D("ES_info_length: " & GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length & " bytes", 2)

                If GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length > 0 Then
                    RC = 0
                    Dim desc_x As Integer = 5
                    ' Descriptors start after the 5-byte entry header. Each is a tag byte, a
                    ' length byte and that many data bytes, hence the step of RC + 2. A returned
                    ' length of 0 or 255 ends the walk for this stream.
                    Do While desc_x < 5 + GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length
                        RC = Descriptors(X_base + desc_x, Data)
                        If RC = 0 Or RC = 255 Then Exit Do
                        desc_x += RC + 2
                        D("<descriptor_return: " & RC & ", total: " & desc_x & ">", 3)
                    Loop
                End If

                '======== PMT 01 - ext loop ===========
                X_base += 5 + GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length
                '======================================
                current_section_lenght = 5 + GetPMT(PMT_cnt).PES(ES_cnt).ES_info_length
                total_section_lenght += current_section_lenght
                ' ES_cnt advances only after Descriptors has written into the current entry.
                ES_cnt += 1
                D("*** current_section_lenght: " & current_section_lenght & ", total: " & total_section_lenght & " bytes, x: " & X_base)
                ' section_length counts the bytes after the length field. These are 9 fixed bytes
                ' up to program_info_length, the program descriptors, the stream loop and a 4-byte
                ' CRC, hence 13. For example, section_length 24, program_info_length 0 and one
                ' stream with ES_info_length 6 give 11 + 13 + 0 = 24, so the PMT ends after that
                ' stream.
                If total_section_lenght + 13 + GetPMT(PMT_cnt).program_info_length >= GetPMT(PMT_cnt).section_length Then

                    '*** Terminate PMT
                    D("*** section_length end")

                    ES_cnt = 0
                    ' Advancing PMT_cnt leaves the finished entry in place and makes the next call
                    ' fill a new slot.
                    PMT_cnt += 1

                    PMT_PID = GetPMT(PMT_cnt - 1).PMT_PID
                    SID = GetPMT(PMT_cnt - 1).SID
                    Return 1
                End If

            Loop
            Return 0

        Catch ex As Exception
            ' A read past the end of Data lands here. PMT_cnt is not advanced, so the partly
            ' filled entry is overwritten by the next call.
            D("PMT: " & ex.StackTrace)
            ES_cnt = 0
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Decodes one descriptor at offset X for the current stream, GetPMT(PMT_cnt).PES(ES_cnt). It
    ''' returns the descriptor's length byte, which the caller uses to step to the next descriptor.
    ''' </summary>
    Private Function Descriptors(ByVal X As Integer, ByVal Data() As Byte) As Integer
        Dim TAG As Integer
        TAG = Data(X)
        D("TAG found: " & TAG, 3)
        Select Case TAG
            Case Tags.ISO_639_language_descriptor
                '10  2    x    ISO_639_language_descriptor
                Dim ISO As String
                ' Three language code characters follow the tag and length bytes. The byte after
                ' them is passed to AUT_FUNCTION and the code to LNG_FUNCTION, and both results
                ' are stored.
                ISO = Chr(Data(X + 2)) & Chr(Data(X + 3)) & Chr(Data(X + 4))
                D("lang: " & ISO & " - " & AUT_FUNCTION(Data(X + 5)), 4)
                GetPMT(PMT_cnt).PES(ES_cnt).descriptors.lang = ISO
                GetPMT(PMT_cnt).PES(ES_cnt).descriptors.lang_ex = LNG_FUNCTION(ISO)
                GetPMT(PMT_cnt).PES(ES_cnt).descriptors.lang_type = AUT_FUNCTION(Data(X + 5))

                Return Data(X + 1)
            ' The rate is 22 bits after two reserved bits, counted in units of 50 bytes per
            ' second. Subtracting C0 removes the reserved bits when both are set. For example,
            ' bytes C0 00 64 give 100 * 50 = 5000.
            Case Tags.Maximum_bitrate_descriptor
                '  14  1    x    Maximum_bitrate_descriptor
                ' Byte 3-5 Maximum bitrate code
                Dim bitrate As Integer = ((Data(X + 2) - &HC0) * 256 * 256 + Data(X + 3) * 256 + Data(X + 4)) * 50
                D("Maximum_bitrate_descriptor: " & bitrate & " bytes per second", 4)
                GetPMT(PMT_cnt).PES(ES_cnt).descriptors.max_bitrate = bitrate
                Return Data(X + 1)
            Case Tags.data_broadcast_id_descriptor
                D("data", 4)
                Return Data(X + 1)
            Case Else
                Return Data(X + 1)

        End Select
    End Function

    ''' <summary>
    ''' Converts a bit count to bytes. Values 1 to 7 give 1; otherwise val / 8 is rounded by CInt,
    ''' which rounds halves to even, so 12 gives 2, 20 gives 2 and 0 gives 0.
    ''' </summary>
    Private Function GetDVB_Bytes(ByVal val As Integer) As Integer
        If val > 0 And val < 8 Then
            Return 1
        Else
            Return CInt(Math.Abs(val / 8))
        End If
    End Function

End Module
