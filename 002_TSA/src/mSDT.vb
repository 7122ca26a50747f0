''' <summary>
''' Decodes Service Description Table sections for the actual transport stream from 188-byte packets
''' into the single module-level GetSDT, appending each section's services across calls. dvb_SDT
''' checks the section header, skips section numbers already recorded in analized_sections and walks
''' the service loop. For each service it calls Descriptors, which fills the service at the shared
''' index sdt_cnt, so sdt_cnt is advanced only after that service's descriptors are read. Once more
''' sections have been seen than last_section_number, status becomes 1 and the table is complete.
''' FindInSDT and FindInPAT look up a service ID in the decoded SDT or in the PAT held by mPAT.
''' </summary>
Public Module mSDT

    ''' <summary>
    ''' sdt_cnt is the index of the next service to fill and keeps growing across sections; status
    ''' turns 1 once every section has been seen.
    ''' </summary>
    Structure SDT
        Dim status As Integer
        Dim sdt_cnt As Integer
        Dim pk_count As Integer
        '* Table
        Dim table_id As Integer
        Dim section_syntax_indicator As Integer
        Dim reserved_1 As Integer
        Dim reserved_2 As Integer
        Dim section_length As Integer
        Dim transport_stream_id As Integer
        Dim reserved_3 As Integer
        Dim version_number As Integer
        Dim current_next_indicator As Integer
        Dim section_number As Integer
        Dim last_section_number As Integer
        Dim original_network_id As Integer
        Dim reserved_4 As Integer
        Dim services() As mSDT.list
        Dim services_descriptor_flag As Boolean
        Friend serv_count As Integer
    End Structure

    Enum Tags
        service_descriptor = &H48
        data_broadcast_descriptor = &H64
    End Enum

    ''' <summary>
    ''' Shared by all calls, so services from separate sections accumulate in one array.
    ''' </summary>
    Public GetSDT As SDT
    ''' <summary>
    ''' Returns True only when this call completes the table. A rejected, repeated or merely partial
    ''' section, or any exception, yields False.
    ''' </summary>
    Public Function dvb_SDT(ByVal Data() As Byte) As Boolean
        Try
            D("[SDT PID 17]")
            If Data(0) = 0 Then D("*** dvb_SDT() Error: Data(0)=0") : Return False
            If (Data(1) And &H80) = &H80 Then D("*** dvb_SDT() Error: Data(1) And 128 =128") : Return False

            GetSDT.table_id = Data(5)
            GetSDT.section_syntax_indicator = (Data(6) >> 7)
            GetSDT.section_length = (Data(6) And &HF) * 256 + Data(7)
            GetSDT.transport_stream_id = Data(8) * 256 + Data(9)
            ' Masking with 3E keeps the 5 version bits, and dividing by 2 drops bit 0. For
            ' example, C3 gives 2 / 2 = 1. The mask leaves an even value, so the division is
            ' exact.
            GetSDT.version_number = (Data(10) And &H3E) / 2
            GetSDT.current_next_indicator = Data(10) And &H1
            GetSDT.section_number = Data(11)
            GetSDT.last_section_number = Data(12)
            GetSDT.original_network_id = Data(13) * 256 + Data(14)

            ' Not applies to the table_id comparison only, so this rejects any table_id other than
            ' 66 as well as a section whose current_next_indicator is 0.
            If Not GetSDT.table_id = 66 Or GetSDT.current_next_indicator = 0 Then D("*** dvb_SDT() Error: sdt_other / current_next_indicator=0") : Return False

            D("table_id: " & GetSDT.table_id, 1)
            D("section_length: " & GetSDT.section_length, 1)
            D("transport_stream_id: " & GetSDT.transport_stream_id, 1)
            D("version_number: " & GetSDT.version_number, 1)
            D("current_next_indicator: " & GetSDT.current_next_indicator, 1)
            D("section_number: " & GetSDT.section_number, 1)
            D("last_section_number: " & GetSDT.last_section_number, 1)
            D("original_network_id: " & GetSDT.original_network_id, 1)

            ' Section numbers index a 51-slot array, so a number above 50 throws and the call
            ' returns False.
            If analized_sections(GetSDT.section_number) = True Then D("*** section already analyzed!") : Return False
            analized_sections(GetSDT.section_number) = True

            ' Services start at byte 16, after original_network_id in bytes 13-14 and one reserved
            ' byte.
            Dim X As Integer = 16
            Dim cnt As Integer
            Do While X > 0

                ReDim Preserve GetSDT.services(GetSDT.sdt_cnt)

                '' Debug stuff
                ''
                D("====== Services loop ====== (X=" & X & ") SDT_cnt=" & GetSDT.sdt_cnt, 2)

                '' Actual code
                ''
                GetSDT.services(GetSDT.sdt_cnt).SID = Data(X) * 256 + Data(X + 1)
                ' Each service entry is 5 bytes. They hold a 16-bit service ID, then a flags byte
                ' whose bits 1 and 0 are the EIT flags. After that come running_status (3 bits),
                ' free_CA_mode (1 bit) and a 12-bit descriptors length.
                GetSDT.services(GetSDT.sdt_cnt).EIT_schedule_flag = ((Data(X + 2) >> 1) And &H1)
                GetSDT.services(GetSDT.sdt_cnt).EIT_present_following_flag = Data(X + 2) And &H1
                GetSDT.services(GetSDT.sdt_cnt).running_status = (Data(X + 3) >> 5) And &H7
                ' Shift binds tighter than And, so this is bit 4 of the byte.
                GetSDT.services(GetSDT.sdt_cnt).free_CA_mode = Data(X + 3) >> 4 And 1
                GetSDT.services(GetSDT.sdt_cnt).descriptors_loop_length = (Data(X + 3) And 15) * 256 + Data(X + 4)

                D("service_id: " & GetSDT.services(GetSDT.sdt_cnt).SID, 2)
                D("EIT_schedule_flag: " & GetSDT.services(GetSDT.sdt_cnt).EIT_schedule_flag, 2)
                D("EIT_present_following_flag: " & GetSDT.services(GetSDT.sdt_cnt).EIT_present_following_flag, 2)
                D("running_status: " & GetSDT.services(GetSDT.sdt_cnt).running_status, 2)
                D("free_CA_mode: " & GetSDT.services(GetSDT.sdt_cnt).free_CA_mode, 2)
                D("descriptors_loop_length: " & GetSDT.services(GetSDT.sdt_cnt).descriptors_loop_length & " bytes", 2)

                If GetSDT.services(GetSDT.sdt_cnt).descriptors_loop_length > 0 Then
                    Dim RC As Integer = 0
                    ' Descriptors begin after the 5-byte service header. Each spans its length
                    ' plus 2 bytes for tag and length, and a length of 0 or 255 stops the walk.
                    Dim desc_x As Integer = 5

                    '*** adaptado para leitura correta do descriptor_tag mas descriptor_length onde somando este campo
                    Do While desc_x < 5 + GetSDT.services(GetSDT.sdt_cnt).descriptors_loop_length
                        RC = Descriptors(X + desc_x, Data)
                        If RC = 0 Or RC = 255 Then Exit Do
                        desc_x += RC + 2
                        D("<descriptor_return: " & RC & ", total: " & desc_x & ">", 3)
                    Loop
                End If

                ' X moves past this service's header and descriptors to the next entry.
                X += 5 + GetSDT.services(GetSDT.sdt_cnt).descriptors_loop_length
                D("*** section_lenght: " & (X - 4) & "/" & GetSDT.section_length & " bytes")

                ' The section body starts at byte 8 and ends with a 4-byte CRC, so the last
                ' service ends at section_length + 4. An X beyond section_length leaves no room
                ' for another 5-byte entry. For example, take section_length 40, a first service
                ' with 15 descriptor bytes (X goes from 16 to 36) and a second with 3 (X goes from
                ' 36 to 44): the loop ends at 44.
                If X > GetSDT.section_length Then

                    '' Terminate SDT
                    ''
                    D("*** section_length end")
                    GetSDT.sdt_cnt += 1

                    Dim c_last As Integer
                    ' Counts the section numbers seen so far. When the count exceeds
                    ' last_section_number, as with sections 0 and 1 and last_section_number 1, the
                    ' table is complete. Otherwise Exit Do leaves the function returning the
                    ' Boolean default, False.
                    For cnt = 0 To analized_sections.Count - 1
                        If analized_sections(cnt) = True Then c_last += 1
                        If c_last > GetSDT.last_section_number Then D("*** last_section_number done! SDT ends here!") : GetSDT.status = 1 : Return True
                    Next
                    Exit Do
                Else
                    ' sdt_cnt advances in both branches, so the next service, in this or a later
                    ' section, gets a new slot.
                    GetSDT.sdt_cnt += 1
                End If
            Loop

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the PAT is complete and lists SID. Until the PAT status is 1, every SID is
    ''' accepted.
    ''' </summary>
    Public Function FindInPAT(ByVal SID As Integer) As Boolean

        If mPAT.GetPAT.status = 1 Then
            Dim cnt As Integer
            For cnt = 0 To mPAT.GetPAT.services.Count - 1
                If mPAT.GetPAT.services(cnt).SID = SID Then Return True
            Next
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the index of the first service with this SID, or -1 when none matches or the lookup
    ''' throws.
    ''' </summary>
    Public Function FindInSDT(ByVal SID As Integer) As Integer
        Try
            Dim cnt As Integer
            For cnt = 0 To GetSDT.services.Count - 1
                If GetSDT.services(cnt).SID = SID Then
                    Return cnt
                End If
            Next
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' One flag per section_number from 0 to 50, set by dvb_SDT and kept across calls to skip
    ''' repeated sections and to detect completion.
    ''' </summary>
    Friend analized_sections(50) As Boolean
    Public Structure list
        Dim SID As Integer
        Dim reserved_1 As Integer
        Dim EIT_schedule_flag As Integer
        Dim EIT_present_following_flag As Integer
        Dim running_status As Integer
        Dim free_CA_mode As Integer
        Dim descriptors_loop_length As Integer
        Dim service_descriptor As service_descriptor
        Dim data_broadcast_descriptor As data_broadcast_descriptor

        Dim section_number As Integer
        Dim last_section_number As Integer
        Dim version_number As Integer
        Dim table_id As Integer
        Dim current_next_indicator As Integer
    End Structure

    Structure data_broadcast_descriptor
        Dim descriptor_length As Integer
    End Structure

    Structure service_descriptor
        Dim service_name As String
        Dim service_provider_name_length As Integer
        Dim service_name_length As Integer
        Dim service_provider As String
        Dim descriptor_length As Integer
        Dim service_type As Integer
    End Structure

    ''' <summary>
    ''' Decodes one descriptor at offset X into GetSDT.services(sdt_cnt). It returns the
    ''' descriptor's length byte, which the caller uses to step to the next descriptor.
    ''' </summary>
    Private Function Descriptors(ByVal X As Integer, ByVal Data() As Byte) As Integer
        Dim TAG As Integer
        TAG = Data(X)
        D("TAG: " & TAG, 3)
        Select Case TAG

            Case Tags.service_descriptor
                ' Tag -> 72 = service_descriptor
                D("<TAG found: " & TAG & " = " & System.Enum.GetName(GetType(Tags), TAG) & ">", 3)
                ' Service descriptor layout after the tag: length, service_type, provider name
                ' length, provider name, service name length, then service name.
                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.descriptor_length = Data(X + 1)
                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_type = Data(X + 2)
                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_provider_name_length = Data(X + 3)

                D("descriptor_lenght: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.descriptor_length, 3)
                D("service_type: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_type, 3)
                D("service_provider_name_length: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_provider_name_length, 3)

                Dim str As String = String.Empty
                Dim X_pos As Integer = 1

                ' After this loop X_pos is one past the last provider byte, which is where
                ' service_name_length sits. With a zero length the loop does not run and X_pos
                ' stays at X + 4. For example, X 21 and length 3 read bytes 25-27 and leave X_pos
                ' at 28.
                For X_pos = X + 4 To X + 3 + Data(X + 3)
                    ' Each byte becomes one character through Chr.
                    str = str & Chr(Data(X_pos))
                Next
                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_provider = NiceString(str)

                D("service_provider_name: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_provider, 3)

                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_name_length = Data(X_pos)
                D("service_name_length: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_name_length, 3)

                Dim str2 As String = String.Empty
                Dim X_name As Integer
                For X_name = X_pos + 1 To X_pos + GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_name_length
                    str2 = str2 & Chr(Data(X_name))
                Next
                GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_name = NiceString(str2)

                D("service_name: " & GetSDT.services(GetSDT.sdt_cnt).service_descriptor.service_name, 3)

                GetSDT.services_descriptor_flag = True
                Return Data(X + 1)

                ' 0x64 = 100
            Case Tags.data_broadcast_descriptor
                ' Tag -> 100 = data_broadcast_descriptor
                D("<TAG found: " & TAG & " = " & System.Enum.GetName(GetType(Tags), TAG) & ">", 3)
                ' Only the length is kept; the caller skips the descriptor body using the returned
                ' value.
                GetSDT.services(GetSDT.sdt_cnt).data_broadcast_descriptor.descriptor_length = Data(X + 1)
                Return GetSDT.services(GetSDT.sdt_cnt).data_broadcast_descriptor.descriptor_length

            Case Else
                D("<Unknown TAG found: " & TAG & " = no_identified>", 3)
                Return Data(X + 1)

        End Select
    End Function

    ''' <summary>
    ''' Trims a decoded name and removes the control characters 1 and 17 from it.
    ''' </summary>
    Private Function NiceString(ByVal str As String) As String
        str = Trim(str)
        str = Replace(str, Chr(1), "")
        str = Replace(str, Chr(17), "")
        Return str
    End Function

End Module
