''' <summary>
''' Parses one PAT section from a raw packet buffer into the module-level GetPAT, listing each
''' program number with its PMT PID, and copies the PID of program 0 into GetNIT.NIT_PID. dvb_PAT
''' returns False when byte 0 is zero, when the top bit of byte 1 is set, when the table id at
''' offset 5 is not 0, or when any read fails. Header fields are read at fixed offsets from 5 on,
''' and byte 4 is never read. Each successful call overwrites the shared GetPAT, resizes services to
''' the new entry count and sets status to 1.
''' </summary>
Public Module mPAT
    Public GetPAT As PAT
    Public Function dvb_PAT(ByVal Data() As Byte) As Boolean
        Try
            If Data(0) = 0 Then D("*** dvb_PAT() Error: Data(0)=0") : Return False
            If (Data(1) And 128) = 128 Then D("*** dvb_PAT() Error: Data(1) And 128 =128") : Return False
            With GetPAT
                .table_id = Data(5)
                If .table_id <> 0 Then D("*** dvb_PAT() Error: No Table ID = 0!!") : Return False
                ' Gives a 12-bit length from the low nibble of byte 6 and all of byte 7; e.g.
                ' bytes 0xB0 and 0x11 give 17.
                .section_length = ((Data(6) And 15) * 256) + Data(7)
                .transport_stream_id = (Data(8) * 256) + Data(9)
                .version_number = ((Data(10) >> 1) And 31)
                .current_next_indicator = (Data(10) And 1)
                .section_number = Data(11)
                .last_section_number = Data(12)
                D("[PAT PID 0]")
                D("table_id: " & .table_id, 1)
                D("section_length: " & .section_length, 1)
                D("transport_stream_id: " & .transport_stream_id, 1)
                D("version_number: " & .version_number, 1)
                D("current_next_indicator: " & .current_next_indicator, 1)
                D("section_number: " & .section_number, 1)
                D("last_section_number: " & .last_section_number, 1)

                ' The first program entry sits at offset 13, and each entry is 4 bytes long.
                Dim pos As Integer = 13
                Dim i As Integer
                While pos > 0
                    Try
                        ReDim Preserve .services(i)
                        .services(i).SID = Data(pos) * 256 + Data(pos + 1)
                        ' The PID is 13 bits: the low five bits of the third byte followed by the
                        ' fourth byte.
                        .services(i).pmtpid = (Data(pos + 2) And 31) * 256 + Data(pos + 3)
                        .services(i).version_number = .version_number
                        .services(i).section_number = .section_number
                        .services(i).last_section_number = .last_section_number
                        D("program " & .services(i).SID & ", pmt_pid: " & .services(i).pmtpid, 2)
                        i += 1 : pos += 4
                    Catch ex As Exception
                        D("ERROR: " & Err.Description)
                        Return False
                    End Try
                    ' Stops once pos reaches section_length + 2, which leaves the trailing four
                    ' CRC bytes unread; e.g. length 17 reads entries at 13 and 17 and stops at pos
                    ' 21.
                    If pos >= .section_length + 2 Then
                        For Each x In .services
                            ' Only the first entry with program number 0 is used.
                            If x.SID = 0 Then GetNIT.NIT_PID = x.pmtpid : Exit For
                        Next
                        .status = 1 : Return True
                    End If
                End While
            End With
        Catch ex As Exception
            D("PAT Error:" & Err.Description)
            Return False
        End Try
    End Function
    Public Structure PAT
        Public status As Integer
        Public control As Integer
        Public demondstatus As Boolean
        Public pk_count As Integer
        Public table_id As Integer
        Public transport_stream_id As Integer
        Public version_number As Integer 'initvalue of the latest pat. initvalue gets changed if new version
        Public section_length As Integer
        Public current_next_indicator As Integer 'equal to 1 if actual version is valid
        Public section_number As Integer
        Public last_section_number As Integer
        Public services() As list
    End Structure
    Public Structure list
        Public analyzed As Boolean
        Public SID As Integer
        Public pmtpid As Integer
        Public version_number As Integer
        Public section_number As Integer
        Public last_section_number As Integer
    End Structure
End Module
