Imports TSA
Imports TSAnalyzer.mStructures

Public Class TsaTests
    Private Shared ReadOnly Ascii As Text.Encoding = Text.Encoding.ASCII

    ' A section: table id, 12-bit length, id (ext), version 0 current, section 0 of 0, body, CRC.
    Private Shared Function Sec(tid As Byte, ext As Integer, body As IEnumerable(Of Byte)) As Byte()
        ' n counts what follows the length field: five header bytes and four CRC bytes, so the
        ' 12-byte PAT body gives 21.
        Dim n As Integer = body.Count + 9
        ' &HB0 carries the section syntax bit and reserved bits, with the top four length bits
        ' ORed in; the CRC is left as four zero bytes.
        Return New Byte() {tid, &HB0 Or (n >> 8), n And &HFF, ext >> 8, ext And &HFF, &HC1, 0, 0}.Concat(body).Concat(New Byte(3) {}).ToArray()
    End Function

    ' 188-byte packets carrying a section after a pointer field of 0; the first one has PUSI.
    Private Shared Function Packets(pid As Integer, sect As Byte(), Optional pointer As Byte() = Nothing) As List(Of Byte())
        ' The default pointer field is a single 0; a longer pointer puts the tail of an earlier
        ' section before this one.
        Dim data As Byte() = If(pointer, New Byte() {0}).Concat(sect).ToArray()
        Dim lst As New List(Of Byte())
        ' Data is cut into 184-byte payloads; any unused bytes in the last packet stay &HFF.
        For pos As Integer = 0 To data.Length - 1 Step 184
            Dim p As Byte() = Enumerable.Repeat(CByte(&HFF), 188).ToArray()
            ' Sync byte &H47, PUSI &H40 only on the first packet, PID split over bytes 1 and 2,
            ' &H10 for payload only, and the packet's index as continuity counter.
            p(0) = &H47 : p(1) = If(pos = 0, &H40, 0) Or (pid >> 8) : p(2) = pid And &HFF : p(3) = &H10 Or lst.Count
            Array.Copy(data, pos, p, 4, Math.Min(184, data.Length - pos))
            lst.Add(p)
        Next
        Return lst
    End Function

    Private Shared Function PatSec() As Byte()
        ' program 0 -> NIT PID 16, SID 1 -> PMT 0x100, SID 2 -> PMT 0x200
        Return Sec(0, &H1234, New Byte() {0, 0, &HE0, 16, 0, 1, &HE1, 0, 0, 2, &HE2, 0})
    End Function

    Private Shared Function Es(type As Byte, pid As Integer, Optional lng As String = Nothing) As Byte()
        ' An optional language descriptor, tag 10 and length 4: three letters and a zero byte.
        Dim d As Byte() = If(lng Is Nothing, New Byte() {}, New Byte() {10, 4}.Concat(Ascii.GetBytes(lng)).Concat(New Byte() {0}).ToArray())
        Return New Byte() {type, &HE0 Or (pid >> 8), pid And &HFF, &HF0, d.Length}.Concat(d).ToArray()
    End Function

    Private Shared Function PmtSec(sid As Integer, pcr As Integer, ParamArray streams As Byte()()) As Byte()
        Return Sec(2, sid, New Byte() {&HE0 Or (pcr >> 8), pcr And &HFF, &HF0, 0}.Concat(streams.SelectMany(Function(x) x)))
    End Function

    Private Shared Function SdtSec(tid As Byte, ParamArray services As Byte()()) As Byte()
        ' 0 and 1 form the original network id, followed by one reserved &HFF byte; the transport
        ' stream id goes in ext as &H1234.
        Return Sec(tid, &H1234, New Byte() {0, 1, &HFF}.Concat(services.SelectMany(Function(x) x)))
    End Function

    ' A service entry with a data broadcast descriptor, then the service descriptor (type 1).
    Private Shared Function Srv(sid As Integer, prov As String, name As String) As Byte()
        Dim pb As Byte() = Ascii.GetBytes(prov), nb As Byte() = Ascii.GetBytes(name)
        ' For "Lab" and "Test" the service descriptor length is 3 + 3 + 4 = 10.
        Dim d As Byte() = New Byte() {&H64, 1, 0, &H48, 3 + pb.Length + nb.Length, 1, pb.Length}.Concat(pb).Concat(New Byte() {nb.Length}).Concat(nb).ToArray()
        ' &H80 sets running status 4 above the upper bits of the descriptor loop length.
        Return New Byte() {sid >> 8, sid And &HFF, &HFC, &H80 Or (d.Length >> 8), d.Length And &HFF}.Concat(d).ToArray()
    End Function

    <Fact>
    Public Sub SetData_FollowsPatPmtSdt_ToServices()
        ' A 200-character name pushes the SDT past the 184 payload bytes of one packet.
        Dim longName As New String("x"c, 200)
        Dim stream As New List(Of Byte())
        stream.AddRange(Packets(0, PatSec()))
        stream.AddRange(Packets(&H100, PmtSec(1, &H101, Es(2, &H101), Es(3, &H102, "eng"), Es(6, &H103, "deu"), Es(6, &H104))))
        stream.AddRange(Packets(&H200, PmtSec(2, &H201, Es(27, &H201), Es(15, &H202))))
        stream.AddRange(Packets(17, SdtSec(&H42, Srv(1, "Lab", "Test"), Srv(2, "Lab", longName))))
        ' One packet each for the PAT and both PMTs, plus two for the SDT.
        Assert.Equal(5, stream.Count) ' the SDT spans two packets

        Dim tsa As New TSAnalyzer.TSA
        Dim results = stream.Select(Function(p) tsa.SetData(p, False)).ToList()
        ' The status turns to done only when the last SDT packet completes the section.
        Assert.Equal("working working working working done", String.Join(" ", results))

        Dim s = tsa.Services
        Assert.Equal({1, 2}, s.Select(Function(x) x.SID))
        ' TID is the transport stream id from the PAT, &H1234.
        Assert.Equal({&H100, &H101, &H101, &H1234, "Test", "Lab"}, New Object() {s(0).PMT_PID, s(0).PCR_PID, s(0).VPID, s(0).TID, s(0).ServName, s(0).ServProv})
        Assert.Equal({"258 eng", "259 deu"}, s(0).APID_LST.Select(Function(a) a.A_PID & " " & a.A_LNG)) ' 0x104 (no language) is not audio
        Assert.Equal({&H201, &H202, longName}, New Object() {s(1).VPID, s(1).APID_LST.Single().A_PID, s(1).ServName})
        Assert.Equal(16, GetNIT.NIT_PID)

        ' Passing True starts the analysis over: the status is working again and no service keeps
        ' its audio PIDs.
        Assert.Equal(tsa_status.working, tsa.SetData(stream(0), True))
        Assert.Equal(0, tsa.Services.Sum(Function(x) x.APID_LST.Count))
    End Sub

    <Fact>
    Public Sub Parsers_PatSectionEnd_AndBadTableIdOrErrorFlag()
        Dim pk As Byte() = Packets(0, PatSec())(0)
        Assert.True(dvb_PAT(pk))
        Assert.Equal({"0:16", "1:256", "2:512"}, GetPAT.services.Select(Function(x) x.SID & ":" & x.pmtpid)) ' CRC bytes not read as a program

        ' Setting the top bit of byte 1 marks a transport error, and the parser refuses the
        ' packet.
        pk(1) = pk(1) Or &H80 ' transport_error_indicator
        Assert.False(dvb_PAT(pk))
        ' A PMT table id on PID 0 is not taken as a PAT, and dvb_PMT returns -1 for a PAT table
        ' id.
        Assert.False(dvb_PAT(Packets(0, PmtSec(1, &H101, Es(2, &H101)))(0)))
        Assert.Equal(-1, dvb_PMT(Packets(&H100, PatSec())(0), 0, 0))

        ' A table longer than one packet fails; the next one still lists its streams from the first
        ' slot, with a descriptor area of five bytes (maximum bitrate C0 01 F4) read.
        Dim longPmt = PmtSec(1, &H101, Enumerable.Range(0, 40).Select(Function(i) Es(2, &H101 + i)).ToArray())
        Assert.Equal(-1, dvb_PMT(Packets(&H100, longPmt)(0), 0, 0))
        Dim rate As Byte() = {2, &HE1, 1, &HF0, 5, 14, 3, &HC0, 1, &HF4}
        Assert.Equal(1, dvb_PMT(Packets(&H100, PmtSec(1, &H101, rate))(0), 0, 0))
        ' The 22-bit maximum bitrate C0 01 F4, with its two reserved bits masked, is 500 units of
        ' 50 bytes per second, which gives 25000.
        Assert.Equal({"257:25000"}, GetPMT.Last().PES.Select(Function(x) x.ES_PID & ":" & x.descriptors.max_bitrate))
    End Sub

    <Fact>
    Public Sub SdtOnly_NamesFromServiceDescriptor_OtherSdtIgnored()
        Dim tsa As New TSAnalyzer.TSA
        tsa.TSA_set_table_flags.PAT = False
        tsa.TSA_set_table_flags.PMT = False
        ' With PAT and PMT switched off, only an SDT for the actual stream, table id &H42, can
        ' finish the analysis; &H46 leaves it working.
        Assert.Equal(tsa_status.working, tsa.SetData(Packets(17, SdtSec(&H46, Srv(9, "Other", "Other")))(0), False))
        ' Spaces around the provider name and the control byte in front of the service name are
        ' dropped.
        Assert.Equal(tsa_status.done, tsa.SetData(Packets(17, SdtSec(&H42, Srv(5, " Prov ", Chr(1) & "TV 1")))(0), False))
        Dim s = tsa.Services.Single()
        ' No PMT was read, so PMT_PID stays 0.
        Assert.Equal({5, &H1234, 0}, {s.SID, s.TID, s.PMT_PID})
        Assert.Equal({"TV 1", "Prov"}, {s.ServName, s.ServProv})
    End Sub

    <Fact>
    Public Sub BadSyncSkipped_PointerField_TimeoutGivesError()
        Dim tsa As New TSAnalyzer.TSA
        Dim good As Byte() = Packets(&H1FF, PatSec())(0)
        ' &H9A in byte 3 gives scrambling control 2, payload only, and continuity counter 10.
        good(3) = &H9A
        Dim h As header = tsa.TS_HEADER(good, True)
        Assert.Equal({True, False, &H1FF, 2, 10}, New Object() {h.sync_byte, h.transport_error_indicator, h.PID, h.transport_scrambling_control, h.continuity_counter})

        Dim bad As Byte() = Packets(0, PatSec())(0)
        bad(0) = 0
        Assert.False(tsa.IsSyncTS(bad))
        Assert.Equal({False, 0}, New Object() {tsa.TS_HEADER(bad, True).sync_byte, tsa.TS_HEADER(bad, True).PID})
        tsa.TSA_set_table_flags.PMT = False
        tsa.TSA_set_table_flags.SDT = False
        ' A packet without the sync byte is skipped, and the status stays working.
        Assert.Equal(tsa_status.working, tsa.SetData(bad, False))
        ' a PAT after the 3-byte tail of a section never seen
        Assert.Equal(tsa_status.done, tsa.SetData(Packets(0, PatSec(), New Byte() {3, 9, 9, 9})(0), False))
        Assert.Equal({1, 2}, tsa.Services.Select(Function(x) x.SID))

        ' With the PAT timeout at 0, the next call with True reports Error and clears the service
        ' list.
        tsa.TSA_set_table_flags.PAT_timeout = 0
        Assert.Equal(tsa_status.Error, tsa.SetData(bad, True))
        Assert.Empty(tsa.Services)
    End Sub
End Class
