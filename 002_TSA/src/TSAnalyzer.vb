Imports TSA

Namespace Global.TSAnalyzer

    Public Class mStructures
        Public Enum tsa_status
            working
            done
            [Error]
        End Enum

        Public Structure header
            Public sync_byte As Boolean
            Public transport_error_indicator As Boolean
            Public payload_unit_start_indicator As Boolean
            Public transport_scrambling_control As Integer
            Public adaptation_field_control As Integer
            Public PID As Integer
            Public continuity_counter As Integer
        End Structure

        Public Structure dvb_audio
            Public A_PID As Integer
            Public A_LNG As String
        End Structure

        Public Structure dvb_service
            Public SID As Integer
            Public PMT_PID As Integer
            Public PCR_PID As Integer
            Public VPID As Integer
            Public TID As Integer
            Public ServName As String
            Public ServProv As String
            Public APID_LST As List(Of dvb_audio)
        End Structure

        ''' <summary>
        ''' Which tables SetData reads, and how long (ms from the start of an analysis) it waits for
        ''' each. CAT and NIT are kept for the settings only: no parser reads them.
        ''' </summary>
        Public Structure table_flags
            Public PAT, PMT, SDT, CAT, NIT As Boolean
            Public PAT_timeout, PMT_timeout, SDT_timeout, CAT_timeout, NIT_timeout As Integer
        End Structure
    End Class

    ''' <summary>
    ''' Follows PAT, then the PMT of each program, and the SDT, from 188-byte packets. An analysis
    ''' starts at the first SetData of an instance, or when SetData is called with restart True.
    ''' </summary>
    Public Class TSA
        Public TSA_set_table_flags As New mStructures.table_flags With {.PAT = True, .PMT = True, .SDT = True, .CAT = True, .NIT = True,
            .PAT_timeout = 8000, .PMT_timeout = 20000, .SDT_timeout = 10000, .CAT_timeout = 10000, .NIT_timeout = 15000}

        Private st As mStructures.tsa_status = mStructures.tsa_status.working
        Private started, pat_done, sdt_done As Boolean
        Private clock As New Stopwatch
        Private pat As mPAT.PAT
        Private sections As New Dictionary(Of Integer, List(Of Byte))
        Private pmt_wanted As New Dictionary(Of Integer, Integer)
        Private pmts As New Dictionary(Of Integer, mPMT.PMT)

        Public ReadOnly Property Status As mStructures.tsa_status
            Get
                Return st
            End Get
        End Property

        Public Function IsSyncTS(ByVal Data() As Byte) As Boolean
            Return Data(0) = &H47
        End Function

        ''' <summary>
        ''' With check_sync True a packet without the 0x47 sync byte gives an empty header
        ''' (sync_byte False), as its other bytes cannot be trusted.
        ''' </summary>
        Public Function TS_HEADER(ByVal Data() As Byte, ByVal check_sync As Boolean) As mStructures.header
            If check_sync And Not IsSyncTS(Data) Then Return New mStructures.header
            Return mHeader.GetHeader(Data)
        End Function

        ''' <summary>
        ''' Returns working until every enabled table is read or has timed out, then done (a PAT or
        ''' SDT was read) or Error (nothing read), and keeps returning that until restarted.
        ''' Packets with a bad sync byte or the error flag are skipped.
        ''' </summary>
        Public Function SetData(ByVal Data() As Byte, ByVal restart As Boolean) As mStructures.tsa_status
            If restart Or Not started Then Reset()
            If st <> mStructures.tsa_status.working Then Return st

            Dim h As mStructures.header = TS_HEADER(Data, True)
            If h.sync_byte And Not h.transport_error_indicator And (h.adaptation_field_control And 1) = 1 And Wanted(h.PID) Then
                Dim pos As Integer = 4
                If (h.adaptation_field_control And 2) = 2 Then pos += 1 + Data(4)
                If pos < 188 Then Collect(h, Data, pos)
            End If

            Dim f As mStructures.table_flags = TSA_set_table_flags
            Dim t As Long = clock.ElapsedMilliseconds
            If (f.PAT And Not pat_done And t < f.PAT_timeout) Or
               (f.PMT And pat_done And pmt_wanted.Count > 0 And t < f.PMT_timeout) Or
               (f.SDT And Not sdt_done And t < f.SDT_timeout) Then Return st
            st = If(pat_done Or sdt_done, mStructures.tsa_status.done, mStructures.tsa_status.Error)
            D("TSA " & st.ToString & " after " & t & " ms")
            Return st
        End Function

        ''' <summary>
        ''' The services found so far: the PAT's programs, or the SDT's services when no PAT was
        ''' read, with PIDs from their PMT and names from the SDT.
        ''' </summary>
        Public ReadOnly Property Services As List(Of mStructures.dvb_service)
            Get
                Dim lst As New List(Of mStructures.dvb_service)
                If pat_done Then
                    For Each p In pat.services
                        If p.SID <> 0 Then lst.Add(Service(p.SID, p.pmtpid, pat.transport_stream_id))
                    Next
                ElseIf started AndAlso GetSDT.services IsNot Nothing Then
                    For i As Integer = 0 To GetSDT.sdt_cnt - 1
                        lst.Add(Service(GetSDT.services(i).SID, 0, GetSDT.transport_stream_id))
                    Next
                End If
                Return lst
            End Get
        End Property

        Private Function Service(ByVal SID As Integer, ByVal PMT_PID As Integer, ByVal TID As Integer) As mStructures.dvb_service
            Dim s As New mStructures.dvb_service With {.SID = SID, .PMT_PID = PMT_PID, .TID = TID, .APID_LST = New List(Of mStructures.dvb_audio)}
            Dim i As Integer = FindInSDT(SID)
            s.ServName = If(i >= 0, GetSDT.services(i).service_descriptor.service_name, "") & ""
            s.ServProv = If(i >= 0, GetSDT.services(i).service_descriptor.service_provider, "") & ""
            If pmts.ContainsKey(SID) Then
                s.PCR_PID = pmts(SID).PCR_PID
                For Each es In pmts(SID).PES
                    Dim t As Integer = es.ES_stream_type
                    If s.VPID = 0 And {1, 2, 16, 27, 36}.Contains(t) Then s.VPID = es.ES_PID
                    ' Private data (6) counts as audio only with a language, as AC-3 in DVB.
                    If {3, 4, 15, 17, 129, 135}.Contains(t) Or (t = 6 And es.descriptors.lang <> "") Then
                        s.APID_LST.Add(New mStructures.dvb_audio With {.A_PID = es.ES_PID, .A_LNG = es.descriptors.lang & ""})
                    End If
                Next
            End If
            Return s
        End Function

        Private Sub Reset()
            started = True : pat_done = False : sdt_done = False
            st = mStructures.tsa_status.working
            sections.Clear() : pmt_wanted.Clear() : pmts.Clear()
            pat = New mPAT.PAT : GetPAT = New mPAT.PAT : GetNIT = New mNIT.NIT
            ReDim GetPMT(0) : PMT_cnt = 0 : ES_cnt = 0
            GetSDT = New mSDT.SDT : Array.Clear(analized_sections, 0, analized_sections.Length)
            clock.Restart()
        End Sub

        Private Function Wanted(ByVal PID As Integer) As Boolean
            Dim f As mStructures.table_flags = TSA_set_table_flags
            Return (PID = 0 And f.PAT And Not pat_done) Or (PID = 17 And f.SDT And Not sdt_done) Or
                (f.PMT And pmt_wanted.ContainsValue(PID))
        End Function

        ''' <summary>
        ''' Joins a PID's payloads into sections: a packet with payload_unit_start_indicator holds a
        ''' pointer field to where the next section starts; the bytes before it end the previous one.
        ''' </summary>
        Private Sub Collect(ByVal h As mStructures.header, ByVal Data() As Byte, ByVal pos As Integer)
            Dim buf As List(Of Byte) = Nothing
            sections.TryGetValue(h.PID, buf)
            If h.payload_unit_start_indicator Then
                Dim ptr As Integer = Data(pos)
                pos += 1
                If buf IsNot Nothing Then
                    buf.AddRange(Data.Skip(pos).Take(ptr))
                    Sections_Out(h.PID, buf)
                End If
                pos += ptr
                buf = New List(Of Byte)
            End If
            If buf Is Nothing Then Return
            buf.AddRange(Data.Skip(pos).Take(188 - pos))
            sections(h.PID) = buf
            If Not Sections_Out(h.PID, buf) Then sections.Remove(h.PID)
        End Sub

        ''' <summary>
        ''' Hands each complete section in buf to its table parser, laid out as the parsers read
        ''' it: a 4-byte header with the PID, a zero pointer field, then the section. Returns False
        ''' when stuffing (0xFF) ends the sections of this packet.
        ''' </summary>
        Private Function Sections_Out(ByVal PID As Integer, ByVal buf As List(Of Byte)) As Boolean
            Do While buf.Count >= 3
                If buf(0) = &HFF Then Return False
                Dim n As Integer = 3 + (buf(1) And &HF) * 256 + buf(2)
                If buf.Count < n Then Return True
                Dim pk(Math.Max(187, n + 4)) As Byte
                For i As Integer = 5 + n To pk.Length - 1 : pk(i) = &HFF : Next
                pk(0) = &H47 : pk(1) = PID >> 8 : pk(2) = PID And &HFF : pk(3) = &H10
                buf.CopyTo(0, pk, 5, n)
                buf.RemoveRange(0, n)
                Table(PID, pk)
            Loop
            Return True
        End Function

        Private Sub Table(ByVal PID As Integer, ByVal pk() As Byte)
            Dim f As mStructures.table_flags = TSA_set_table_flags
            Dim sid As Integer = pk(8) * 256 + pk(9)
            If PID = 0 And f.PAT And Not pat_done Then
                If dvb_PAT(pk) Then
                    pat_done = True : pat = GetPAT
                    For Each p In pat.services
                        If p.SID <> 0 Then pmt_wanted(p.SID) = p.pmtpid
                    Next
                End If
            ElseIf PID = 17 And f.SDT And Not sdt_done Then
                sdt_done = dvb_SDT(pk)
            ElseIf f.PMT AndAlso pmt_wanted.ContainsKey(sid) AndAlso pmt_wanted(sid) = PID Then
                Dim pmt_pid As Integer
                If dvb_PMT(pk, pmt_pid, sid) = 1 Then
                    pmts(sid) = GetPMT(PMT_cnt - 1)
                    pmt_wanted.Remove(sid)
                End If
            End If
        End Sub
    End Class

End Namespace
