Imports TSAnalyzer.mStructures

Public Class cls_PIDFiltering
    ''' <summary>
    ''' ArrancarArray builds this so that index equals the PID field, so code indexes it directly by
    ''' PID; while the RO.FULL_TS_PID entry has Filter True, Work passes every packet.
    ''' </summary>
    Public PIDFilter_List As New List(Of PID_Manager)
    ''' <summary>
    ''' TEI_Counter, CC_Counter and SYNC_Counter are raised by DataHandling and zeroed by the STATS,
    ''' ALL and ALL_AND_SET_FULLTS reset modes.
    ''' </summary>
    Public TEI_Counter As Long = 0
    Public CC_Counter As Long = 0
    Public SYNC_Counter As Long = 0

    ''' <summary>
    ''' Its Count after each Add_Service becomes that service's IsPartOfServiceID, so the first
    ''' service is 1.
    ''' </summary>
    Private PIDFilter_Services As New List(Of dvb_service)
    Public UpTime As New Stopwatch

    ''' <summary>
    ''' Packets seen per PID in the current window, with FULL_TS_PID + 2 slots so every list index
    ''' has one; both DataHandling and FillFilterData count into it and ReDim it to zeros at window
    ''' end.
    ''' </summary>
    Private paquetes(RO.FULL_TS_PID + 1) As ULong
    ''' <summary>
    ''' Per-PID history of FillFilterData bitrate samples used for its running average.
    ''' </summary>
    Private avg_arr(RO.FULL_TS_PID + 1) As ArrayList
    Private tempo As New Stopwatch
    ''' <summary>
    ''' FillFilterData's window in milliseconds; its rate formulas divide by 4 as the window length
    ''' in seconds.
    ''' </summary>
    Private espera As Integer = 4050
    Private fullts_packets As Long
    Private th_filter As New Threading.Thread(Sub(a) FillFilterData(a))
    Private array_ready As Boolean = False

    ''' <summary>
    ''' Window length for Work and DataHandling, and the seconds divisor in their bitrate formulas.
    ''' </summary>
    Dim measure_seconds As Integer = 2
    Dim measure_timer As New stopwatch
    ''' <summary>
    ''' Last continuity counter seen per PID; -1 means the next packet sets a new baseline instead
    ''' of being checked.
    ''' </summary>
    Dim last_cc(RO.FULL_TS_PID) As Short
    ''' <summary>
    ''' Headers buffered by Work until DataHandling consumes and clears them.
    ''' </summary>
    Private header_array As New List(Of header)

    Public Sub New()
        D("ArrancarArray Filter", DebugType.ShowDate, 0)
        ArrancarArray()
    End Sub

    Public Sub Add_Service(service As dvb_service)
        Try
            'Add main service
            PIDFilter_Services.Add(service)

            Dim service_id As Integer = PIDFilter_Services.Count

            D("filters: " & PIDFilter_List.Count, DebugType.ShowDate, 0)
            'Add Minimum PID's
            PIDFilter_List(0).PID = 0
            PIDFilter_List(0).Info = "PAT"
            PIDFilter_List(0).Filter = True
            PIDFilter_List(0).IsPartOfServiceID = service_id

            PIDFilter_List(17).PID = 17
            PIDFilter_List(17).Info = "SDT"
            PIDFilter_List(17).Filter = True
            PIDFilter_List(17).IsPartOfServiceID = service_id

            PIDFilter_List(18).PID = 18
            PIDFilter_List(18).Info = "EIT"
            PIDFilter_List(18).Filter = SD.TS.IncludePID18
            PIDFilter_List(18).IsPartOfServiceID = service_id

            ' A PID of 0 or less is treated as absent and leaves its entry untouched.
            If service.PMT_PID > 0 Then
                PIDFilter_List(service.PMT_PID).PID = service.PMT_PID
                PIDFilter_List(service.PMT_PID).Info = "PMT (" & service.ServName & ")"
                PIDFilter_List(service.PMT_PID).Filter = True
                PIDFilter_List(service.PMT_PID).IsPartOfServiceID = service_id
            End If
            'Add Service Specific
            If service.VPID > 0 Then
                PIDFilter_List(service.VPID).PID = service.VPID
                PIDFilter_List(service.VPID).Info = "VPID (" & service.ServName & ")"
                PIDFilter_List(service.VPID).Filter = True
                PIDFilter_List(service.VPID).IsPartOfServiceID = service_id
            End If
            ' A PCR carried on the video PID is skipped so that entry keeps its VPID label.
            If service.PCR_PID <> service.VPID And service.PCR_PID > 0 Then
                PIDFilter_List(service.PCR_PID).PID = service.PCR_PID
                PIDFilter_List(service.PCR_PID).Info = "PCR_PID (" & service.ServName & ")"
                PIDFilter_List(service.PCR_PID).Filter = True
                PIDFilter_List(service.PCR_PID).IsPartOfServiceID = service_id
            End If
            For Each dvbaudio In service.APID_LST
                If dvbaudio.A_PID > 0 Then
                    PIDFilter_List(dvbaudio.A_PID).PID = dvbaudio.A_PID
                    PIDFilter_List(dvbaudio.A_PID).Info = "APID " & dvbaudio.A_LNG & " (" & service.ServName & ")"
                    PIDFilter_List(dvbaudio.A_PID).Filter = True
                    PIDFilter_List(dvbaudio.A_PID).IsPartOfServiceID = service_id
                End If
            Next
            ' Turning off the full-TS entry makes Work pass only the marked entries; a PID outside
            ' the list's range throws, and the catch leaves entries set before it in place.
            PIDFilter_List(RO.FULL_TS_PID).Filter = False
            SD.CHANNEL = service
            D("Service added: " & service.ServName, DebugType.ShowDate, 0)
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub
    Public Sub Add_PID(PID As Integer, Optional Info As String = "")
        Try
            PIDFilter_List(PID).Info = Info
            PIDFilter_List(PID).Filter = True
            ' -1 marks a PID added by hand rather than through a service.
            PIDFilter_List(PID).IsPartOfServiceID = -1
            If PID <> RO.FULL_TS_PID Then PIDFilter_List(RO.FULL_TS_PID).Filter = False
            D("PID added: " & PID & ", info: " & Info, DebugType.ShowDate, 0)
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Linear search that matches only the PID field, not the Filter flag.
    ''' </summary>
    Private Function IsPIDFiltered(PID As Integer) As Boolean
        For Each pidfiltro In PIDFilter_List
            If PID = pidfiltro.PID Then Return True
        Next
        Return False
    End Function
    'Reset filters to default state
    Public Sub Reset(Optional ResetMode As enumReset = enumReset.ALL, Optional ResetBy As String = "no specified")
        ' ALL clears every entry including Filter, so afterwards Work passes nothing;
        ' ALL_AND_SET_FULLTS and FILTERS_TO_DEFAULT also switch the full-TS pass-through back on
        ' and forget services; FILTERS_TO_DEFAULT keeps packet counts and bitrates.
        D("FilterReset > Reset mode: " & [Enum].GetName(GetType(enumReset), ResetMode) & ", reason: " & ResetBy, DebugType.ShowDate, 0)

        'RESET ALL MEMBERS
        If (ResetMode = enumReset.ALL Or ResetMode = enumReset.ALL_AND_SET_FULLTS) AndAlso PIDFilter_List.Count > 0 Then
            For Each dvb_filter In PIDFilter_List
                dvb_filter.Activity = False
                dvb_filter.BitRate = 0
                dvb_filter.Filter = False
                dvb_filter.Info = "-"
                dvb_filter.IsPartOfServiceID = -1
                dvb_filter.IsScrambled = False
                dvb_filter.nPackets = 0
                dvb_filter.nMissingPackets = 0
            Next
        End If

        'RESET FILTERS SETTINGS
        If ResetMode = enumReset.FILTERS_TO_DEFAULT AndAlso PIDFilter_List.Count > 0 Then
            For Each dvb_filter In PIDFilter_List
                dvb_filter.Filter = False
                dvb_filter.Info = "-"
                dvb_filter.IsPartOfServiceID = -1
                dvb_filter.IsScrambled = False
            Next
        End If

        'SET FILTER BY DEFAULT IN FULLTS
        If ResetMode = enumReset.ALL_AND_SET_FULLTS Or ResetMode = enumReset.FILTERS_TO_DEFAULT Then
            PIDFilter_List(RO.FULL_TS_PID).Filter = True
            PIDFilter_List(RO.FULL_TS_PID).Info = "FullTS"

            ' The channel SID is set to -1 while the service list is emptied.
            SD.CHANNEL.SID = -1 'JUST IN CASE WE NEED TO REACTIVATE THE INPUT
            PIDFilter_Services.Clear()
        End If
        'RESET CC
        If ResetMode = enumReset.STATS Or ResetMode = enumReset.ALL Or ResetMode = enumReset.ALL_AND_SET_FULLTS Then
            TEI_Counter = 0
            CC_Counter = 0
            SYNC_Counter = 0

            ' Setting every slot to -1 makes the first packet per PID after a reset a fresh
            ' baseline instead of a continuity error.
            For i = 0 To last_cc.Length - 1
                last_cc(i) = -1
            Next
            For Each Flt As PID_Manager In PIDFilter_List
                Flt.nPackets = 0
                Flt.nMissingPackets = 0
                Flt.BitRate = 0
            Next
            UpTime.Restart()
        End If
    End Sub
    'Get filter list selection
    Public Enum enum_FilterSelection
        ACTIVE = 0
        FILTERED = 1
        ALL = 2
    End Enum

    ''' <summary>
    ''' Separate bitrate path: it counts packets per PID until espera elapses, then turns each PID's
    ''' count into a rate averaged with earlier windows; the packet that closes a window is not
    ''' counted.
    ''' </summary>
    Public Sub FillFilterData(header As TSAnalyzer.mStructures.header)
        If header.sync_byte And Not header.transport_error_indicator Then
            If header.transport_scrambling_control = 0 Then
                PIDFilter_List(header.PID).IsScrambled = False
            Else
                PIDFilter_List(header.PID).IsScrambled = True
            End If
        End If


        If Not tempo.IsRunning Then tempo.Start()

        If espera <= tempo.ElapsedMilliseconds Then
            ' Bytes per second times 8; for example, 1000 packets gives 1000 * 188 / 4 * 8 =
            ' 376000 bits per second.
            Dim bitrate As Double = (fullts_packets * 188) / 4 * 8
            PIDFilter_List(RO.FULL_TS_PID).Activity = If(bitrate > 0, True, False)
            PIDFilter_List(RO.FULL_TS_PID).BitRate = bitrate
            PIDFilter_List(RO.FULL_TS_PID).Info = "FullTS"
            PIDFilter_List(RO.FULL_TS_PID).PID = RO.FULL_TS_PID
            fullts_packets = 0

            For Each pidselected In PIDFilter_List
                If pidselected.PID <> RO.FULL_TS_PID Then

                    Dim i_bitrate As Double = (paquetes(pidselected.PID) * 188 / 4) * 8
                    avg_arr(pidselected.PID).Add(i_bitrate)
                    Dim samples As UInteger = 0
                    Dim sum As Double = 0
                    For Each i As Object In avg_arr(pidselected.PID)
                        samples += 1
                        sum += i
                    Next
                    ' Mean of all stored samples; with samples 100, 200 and 300 the BitRate is
                    ' 200.
                    pidselected.BitRate = sum / samples
                    pidselected.Activity = If(pidselected.BitRate > 0, True, False)

                    ' Once nine samples exist the oldest four are dropped, leaving five, so the
                    ' average follows roughly the last five to nine windows.
                    If avg_arr(pidselected.PID).Count >= 9 Then avg_arr(pidselected.PID).RemoveRange(0, 4)

                End If
            Next

            ReDim paquetes(RO.FULL_TS_PID + 1)
            tempo.Restart()
        Else
            paquetes(header.PID) += 1
            fullts_packets += 1
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds one entry per PID from 0 to FULL_TS_PID + 1 with Filter on only for the full-TS
    ''' entry, and gives each slot a fresh sample history.
    ''' </summary>
    Public Sub ArrancarArray()
        PIDFilter_List.Clear()
        For i As Integer = 0 To RO.FULL_TS_PID + 1
            avg_arr(i) = New ArrayList
            PIDFilter_List.Add(New PID_Manager With {.Activity = False, .BitRate = 0, .Filter = False, .Info = "-", .PID = i, .IsPartOfServiceID = -1})
        Next
        PIDFilter_List(RO.FULL_TS_PID).Filter = True
        D("ArrancarArray items: " & PIDFilter_List.Count, DebugType.ShowDate, 0)
        array_ready = True
    End Sub
    ''' <summary>
    ''' IsFilterON reports whether PID filtering is in force, meaning the full-TS entry is not
    ''' passing everything; ALL returns the live list itself, not a copy; on error it returns
    ''' Nothing.
    ''' </summary>
    Public Function GetFilters(Optional Filter As enum_FilterSelection = enum_FilterSelection.ACTIVE, Optional ByRef IsFilterON As Boolean = False) As List(Of PID_Manager)
        Try
            If PIDFilter_List.Count = 0 Then ArrancarArray()
            Dim PIDFilters As New List(Of PID_Manager)
            PIDFilters.Clear()

            IsFilterON = Not PIDFilter_List(RO.FULL_TS_PID).Filter

            Select Case Filter
                Case enum_FilterSelection.ALL
                    PIDFilters = PIDFilter_List
                Case enum_FilterSelection.FILTERED
                    For Each pid_item As PID_Manager In PIDFilter_List
                        If pid_item.Filter Then PIDFilters.Add(pid_item)
                    Next
                Case enum_FilterSelection.ACTIVE
                    D("pidfilter_list cnt: " & PIDFilter_List.Count, DebugType.ShowDate, 0)
                    For Each pid_item As PID_Manager In PIDFilter_List
                        If pid_item.nPackets > 0 Then PIDFilters.Add(pid_item)
                    Next
                    ' The full-TS entry is added when it shows activity, as its own packet count
                    ' is not used for this test.
                    If PIDFilter_List(RO.FULL_TS_PID).Activity Then PIDFilters.Add(PIDFilter_List(RO.FULL_TS_PID))
            End Select
            Return PIDFilters
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' One PID's filter flag, label, owning service and statistics; LastPacket is set only on the
    ''' full-TS entry, as the stamp BackgroundTSwork checks.
    ''' </summary>
    Public Class PID_Manager
        Public PID As Integer = 0
        Public Info As String = ""
        Public Filter As Boolean = False
        Public BitRate As Double = 0
        Public Activity As Boolean = False
        Public IsPartOfServiceID As Integer = -1 'indica si el filtr es parte de un servicio...
        Public IsScrambled As Boolean = False
        Public nPackets As Long = 0
        Public nMissingPackets As Long = 0
        Public LastPacket As Long = 0
    End Class
    Public Enum enumReset
        ALL = 0
        ''' <summary>
        ''' STATS zeroes counters, continuity history and per-PID counts without touching filters.
        ''' </summary>
        STATS = 1 'resets all NOT TS and CC stats
        ALL_AND_SET_FULLTS = 2
        FILTERS_TO_DEFAULT = 3
    End Enum

#Region "Backround processing"

    ''' <summary>
    ''' Runs on Work's thread once per window: it updates per-PID counts, scrambling and continuity
    ''' checks from the buffered headers, then derives every bitrate from the window counts and
    ''' clears the buffer.
    ''' </summary>
    Private Sub DataHandling()
        Try
            measure_timer.Restart()

            For Each header In header_array
                If header.sync_byte And Not header.transport_error_indicator Then
                    PIDFilter_List(header.PID).PID = header.PID
                    If header.transport_scrambling_control = 0 Then
                        PIDFilter_List(header.PID).IsScrambled = False
                    Else
                        PIDFilter_List(header.PID).IsScrambled = True
                    End If

                    paquetes(header.PID) += 1
                    PIDFilter_List(header.PID).nPackets += 1

                    'cc
                    If last_cc(header.PID) = -1 Or header.PID = 8191 Or ((last_cc(header.PID) + 1) Mod 16) = header.continuity_counter Then
                        last_cc(header.PID) = header.continuity_counter
                    Else
                        ' A repeat of the same counter is ignored; any other jump counts one
                        ' missing packet and clears the baseline, so last 3 then 7 counts once and
                        ' the next packet starts fresh.
                        If last_cc(header.PID) <> header.continuity_counter Then
                            PIDFilter_List(header.PID).nMissingPackets += 1
                            CC_Counter += 1
                            last_cc(header.PID) = -1
                        End If
                    End If
                Else
                    If header.sync_byte = False Then SYNC_Counter += 1
                End If
                'teis
                If header.sync_byte And header.transport_error_indicator Then TEI_Counter += 1
            Next

            For Each pid_entry In PIDFilter_List
                ' With measure_seconds = 2, 500 packets give 500 * 188 / 2 * 8 = 376000 bits per
                ' second.
                pid_entry.BitRate = ((paquetes(pid_entry.PID) * 188 / measure_seconds) * 8)
                pid_entry.Activity = If(pid_entry.BitRate > 0, True, False)
            Next

            ' Counts every buffered header, including ones with sync or TEI errors, so this total
            ' can exceed the sum of PID rates.
            Dim bitrate_total As Double = (header_array.Count * 188) / measure_seconds * 8
            PIDFilter_List(RO.FULL_TS_PID).PID = RO.FULL_TS_PID
            PIDFilter_List(RO.FULL_TS_PID).Activity = If(bitrate_total > 0, True, False)
            PIDFilter_List(RO.FULL_TS_PID).Info = "FullTS"
            PIDFilter_List(RO.FULL_TS_PID).BitRate = bitrate_total
            ' BackgroundTSwork treats the stream as live only while the current GetTimestampUtc
            ' value is within 3 of this stamp.
            PIDFilter_List(RO.FULL_TS_PID).LastPacket = GetTimestampUtc(DateTime.MinValue)

            ReDim paquetes(RO.FULL_TS_PID + 1)
            header_array.Clear()
        Catch ex As Exception
            D("CRASH: " & ex.Message, DebugType.ShowDate, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the packet should pass: always while the full-TS entry is on, otherwise
    ''' only if its PID entry has Filter set; any exception also lets the packet through.
    ''' </summary>
    Public Function Work(TSPacket() As Byte, packet_len As Integer) As Boolean
        Try
            If Not measure_timer.IsRunning Then measure_timer.Start()
            Dim header As header = TSA.TS_HEADER(TSPacket, True)

            header_array.Add(header)
            If measure_timer.ElapsedMilliseconds >= measure_seconds * 1000 Then
                DataHandling()
            End If

            If PIDFilter_List(RO.FULL_TS_PID).Filter Then Return True
            If header.PID = PIDFilter_List(header.PID).PID AndAlso PIDFilter_List(header.PID).Filter Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            D("CRASH WORK: " & ex.Message, DebugType.ShowDate, 0)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Must be started by the owner; the loop inside never exits except on an exception.
    ''' </summary>
    Public TH_BackgroundTSWork As New Threading.Thread(AddressOf BackgroundTSwork)
    ''' <summary>
    ''' Set from outside or by signal loss to request a STATS reset once the stream is live again.
    ''' </summary>
    Public bResetStats As Boolean
    Dim ResetStatsSignalLost As Boolean = True
    ''' <summary>
    ''' Every poll_interval it sums the bitrates of entries with Filter set as the output speed; in
    ''' pass-through that is just the full-TS entry, so output equals input.
    ''' </summary>
    Private Sub BackgroundTSwork()
        Dim poll_interval As Integer = 500
        Dim nDefaultReset As Integer = 1000
        Dim NewSpeed As Long

        Try
            While True
                NewSpeed = 0
                For Each pid_entry In PIDFilter_List
                    If pid_entry.Filter Then NewSpeed += pid_entry.BitRate
                Next
                If PIDFilter_List(RO.FULL_TS_PID).Activity And (GetTimestampUtc(DateTime.MinValue) - PIDFilter_List(RO.FULL_TS_PID).LastPacket) <= 3 Then 'timeout en 3 segundos...
                    SD.SIGNAL.IsPIDFilterWorking = True
                    SD.TS.InputSpeed = PIDFilter_List(RO.FULL_TS_PID).BitRate
                    SD.TS.OutputSpeed = NewSpeed
                    ResetStatsSignalLost = True

                    ' The pending reset waits nDefaultReset milliseconds first: 1000 normally,
                    ' 2500 after a signal loss, so stale counts from before the loss are cleared
                    ' after the new stream settles.
                    If bResetStats Then
                        Threading.Thread.Sleep(nDefaultReset)
                        Reset(enumReset.STATS, "BackgroundTSWork (cls_PIDFiltering)")
                        bResetStats = False
                        nDefaultReset = 1000
                    End If
                Else 'CON EL FLAG LOCK ESTAMOS TRANQUILOS, SI EL TS NO RECIBE SEÑAL...QUEREMOS REINICIALIZAR TODOS LOS PACKETS
                    SD.SIGNAL.IsSyncTS = False
                    SD.SIGNAL.IsPIDFilterWorking = False
                    SD.TS.InputSpeed = 0
                    SD.TS.OutputSpeed = 0

                    ' ResetStatsSignalLost ensures one reset is scheduled per loss, and only when
                    ' the tuner reports no lock; it is re-armed on the next live poll.
                    If ResetStatsSignalLost And SD.SIGNAL.Lock = False Then
                        nDefaultReset = 2500 'para cuando volvemos a recibir un nuevo TS limpio datos...
                        ResetStatsSignalLost = False
                        bResetStats = True
                    End If
                End If

                Threading.Thread.Sleep(poll_interval)
                D("BackgroundTSwork -> Sleep timing: " & poll_interval & ", curr_sr: " & SD.MANUALTUNER.CurrentSR, CType(8, DebugType), 0)
            End While
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

#End Region

End Class
