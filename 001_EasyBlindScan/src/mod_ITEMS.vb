' Connects blind-scan results, a ListView, combo boxes and a remote report server, using
' SEARCH_RESULT_PLUS records throughout. ConvertToResultPlus extends a raw scan result with the
' current satellite profile. GetSatFeedsList and GetSatFeedsRanges fetch reported transponders and
' scan ranges from SD.URLS.sf_server. LoadToList turns the records into rows and colours them by
' matching polarization within a frequency tolerance, as Compare2SearchResults does, against the
' black list, a previous scan picked in a combo box, and SD.RES.SatFeeds. The tag helpers read or
' replace the record in each row's Tag, which holds one only when LoadToList ran with
' LoadResultToTag set.
Imports System.Net
Imports Newtonsoft.Json.Linq

Public Module mod_ITEMS
    ''' <summary>
    ''' Combo box entry that pairs display text with a payload; LoadLastScan reads Value as the
    ''' stored scan id passed to BD_LoadTransponders.
    ''' </summary>
    Public Class ComboBoxItem
        Public Property Text As String
        Public Property Value As Object

        ''' <summary>
        ''' The combo box shows an item through ToString, so returning Text makes the visible label
        ''' Text rather than the type name.
        ''' </summary>
        Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' Chooses which "s" filter expression GetSatFeedsList sends to the server.
    ''' </summary>
    Public Enum enumSatFeedsFilter As Integer
        all = 0
        regularbroadcast = 1
        feeds_only = 2
        apsk_16_32 = 3
        only_acm_vcm = 4
    End Enum

    ''' <summary>
    ''' Chooses the colouring branch in LoadToList; no_filters matches none of its branches, so rows
    ''' keep the default icon 0, the TPNewClr colour and the placeholder report text.
    ''' </summary>
    Public Enum enumList_type As Integer
        no_filters = 0
        normal = 1
        satfeeds_list = 2
        favs = 3
    End Enum

    ''' <summary>
    ''' Only the listed fields are copied; satellite identity comes from the active profile, and
    ''' fields such as Info, Device and the Report_ fields keep their default values.
    ''' </summary>
    Public Function ConvertToResultPlus(pSearchResult As SEARCH_RESULT) As SEARCH_RESULT_PLUS
        Dim result As New SEARCH_RESULT_PLUS

        result.BER = pSearchResult.BER
        result.preBER = pSearchResult.preBER
        result.BitRate = pSearchResult.BitRate
        result.CodingType = pSearchResult.CodingType
        result.CW = pSearchResult.CW
        result.FEC = pSearchResult.FEC
        result.Frame = pSearchResult.Frame
        result.Freq = pSearchResult.Freq
        result.Inversion = pSearchResult.Inversion
        result.ISSYI = pSearchResult.ISSYI
        result.Lock = pSearchResult.Lock
        result.MIS = pSearchResult.MIS
        result.MIS_Array = pSearchResult.MIS_Array
        result.ModType = pSearchResult.ModType
        result.NPD = pSearchResult.NPD
        result.Pilot = pSearchResult.Pilot
        result.Pol = pSearchResult.Pol
        result.RFLevel = pSearchResult.RFLevel
        result.RollOff = pSearchResult.RollOff
        result.SNR = pSearchResult.SNR
        result.SR = pSearchResult.SR
        result.StdType = pSearchResult.StdType
        result.StreamType = pSearchResult.StreamType

        result.OrbPos = SD.PROFILE.SATORB
        result.SatID = SD.PROFILE.SATID
        result.SatName = SD.PROFILE.SATNAME
        ' PLS_code and PLS_mode get the same fixed values that GetSatFeedsList assigns, so records
        ' from both sources agree.
        result.PLS_code = 0
        result.PLS_mode = 3

        Return result
    End Function

    ''' <summary>
    ''' Res is always reassigned, even to an empty array, when the loop finishes. The result is True
    ''' only if the list had at least one row. Every Tag must hold a SEARCH_RESULT_PLUS, as
    ''' LoadToList stores when LoadResultToTag is True; any other Tag fails the late-bound Add,
    ''' which the Catch turns into False.
    ''' </summary>
    Public Function AllListViewToSearchResult(lstview As ListView, ByRef Res() As SEARCH_RESULT_PLUS) As Boolean
        Try
            D("Start", DebugType.ShowElapsedTime)

            Dim records As New List(Of SEARCH_RESULT_PLUS)
            Dim bPresent As Boolean

            For Each lw As Object In lstview.Items
                records.Add(lw.tag)
                bPresent = True
            Next

            Res = records.ToArray
            Return bPresent
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' With no selected row, SelectedItems(0) throws and the Catch returns False, leaving SR
    ''' unchanged. Only the first selected row is read.
    ''' </summary>
    Public Function SelectedTagToSearchResult(LstView As ListView, ByRef SR As SEARCH_RESULT_PLUS) As Boolean

        Try
            Dim n As Integer = LstView.SelectedItems(0).Index

            If n >= 0 Then
                SR = LstView.Items(n).Tag
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' SR grows by one slot per selected row through ReDim Preserve, so with three selected rows it
    ''' ends with indexes 0 to 2 and Count = 3. With no selection, SR is left untouched, Count
    ''' becomes 0 and the result is False.
    ''' </summary>
    Public Function MultiSelectedTagToSearchResult(LstView As ListView, ByRef SR() As SEARCH_RESULT_PLUS, ByRef Count As Integer) As Boolean
        Dim i As Integer

        Try
            For Each lw As ListViewItem In LstView.SelectedItems
                ReDim Preserve SR(i)

                SR(i) = lw.Tag
                i += 1
            Next

            Count = i

            If i > 0 Then Return True

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes SR back into the first selected row's Tag, which is the reverse of
    ''' SelectedTagToSearchResult. It returns False through the Catch when nothing is selected.
    ''' </summary>
    Public Function SetSelectedTagAsSearchResult(LstView As ListView, SR As SEARCH_RESULT_PLUS) As Boolean
        Try
            Dim n As Integer = LstView.SelectedItems(0).Index

            If n >= 0 Then
                LstView.Items(n).Tag = SR
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The server returns plain text, not JSON. Each line containing "|" is appended to List, which
    ''' must already exist because the method calls Add on it. status is set only on failure; on
    ''' success it is left as it was.
    ''' </summary>
    Public Function GetSatFeedsRanges(SatID As String, InMHz As UInt32, ByRef [List] As List(Of String), mode As String, ByRef status As String) As Boolean
        Try
            Dim sFreq As String = "freq >= " & SD.LNB.START_RANGE * 1000 & " AND freq <= " & SD.LNB.STOP_RANGE * 1000
            Dim sRangesUrl As String = String.Format(SD.URLS.sf_import_ranges, SatID, SD.LNB.START_RANGE * 1000, SD.LNB.STOP_RANGE * 1000, InMHz, mode)
            Dim ver = My.Application.Info.Version.ToString
            Dim err As String = String.Empty
            Dim sparams As New Dictionary(Of String, String)
            Dim cnt As Integer
            Dim httpStatus As HttpStatusCode

            ' The server receives the LNB limits as START_RANGE and STOP_RANGE directly, without
            ' the *1000 scaling used in the strings built above.
            sparams.Add("mode", "range")
            sparams.Add("satid", SatID)
            sparams.Add("start", SD.LNB.START_RANGE)
            sparams.Add("stop", SD.LNB.STOP_RANGE)
            sparams.Add("filter", mode)
            sparams.Add("inmhz", InMHz)

            ' httpFunc reports its outcome through httpStatus and err instead of throwing, so the
            ' result is checked against OK below.
            HTMLCodeReports = httpFunc(SD.URLS.sf_server, Nothing, sparams, "", "", httpStatus, err)

            If httpStatus = HttpStatusCode.OK Then

                ' Splitting on LF leaves a final element after the last line feed, and the loop
                ' stops at Count - 2 to skip it. For example, "a|b" LF "c|d" LF splits into three
                ' elements and only the first two are checked.
                Dim lines() As String = Split(HTMLCodeReports, vbLf)
                For i As Integer = 0 To lines.Count - 2
                    If lines(i).Contains("|") Then
                        List.Add(lines(i))
                        cnt += 1
                    End If
                Next

                If cnt > 0 Then
                    Return True
                Else
                    status = "There's not valid scan ranges for this satellite."
                    Return False
                End If

            Else
                status = "HTTP Error: " & err
                Return False
            End If

        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' List is replaced only when at least one record is parsed. An empty or failed response
    ''' returns False and leaves the caller's array as it was. StatusCode and StatusMsg come back
    ''' from GetHTTP_JSON for the caller to report.
    ''' </summary>
    Public Function GetSatFeedsList(SatID As String, ByRef [List] As SEARCH_RESULT_PLUS(), Optional Limit As Integer = 50, Optional What As enumSatFeedsFilter = enumSatFeedsFilter.all, Optional ByRef StatusCode As HttpStatusCode = HttpStatusCode.InternalServerError, Optional ByRef StatusMsg As String = "") As Boolean

        Try
            Dim URL As String = SD.URLS.sf_server
            Dim err As String = String.Empty
            Dim jArray As New JArray
            Dim sparams As New Dictionary(Of String, String)
            ' The frequency window is the LNB range scaled by 1000. For example, START_RANGE 10700
            ' and STOP_RANGE 12750 give "freq >= 10700000 AND freq <= 12750000".
            Dim sFreq As String = "freq >= " & SD.LNB.START_RANGE * 1000 & " AND freq <= " & SD.LNB.STOP_RANGE * 1000

            ' The five cases send the same mode, sort, limit and satellite parameters and differ
            ' only in the bracketed "s" expression, which always includes the frequency window. A
            ' What value outside the enum adds no parameters at all.
            Select Case What
                Case enumSatFeedsFilter.all
                    sparams.Add("mode", "app")
                    sparams.Add("var", "date")
                    sparams.Add("order", "DESC")
                    sparams.Add("limit", Limit)
                    sparams.Add("satid", SatID)
                    sparams.Add("s", "[" & sFreq & "]")
                Case enumSatFeedsFilter.regularbroadcast
                    sparams.Add("mode", "app")
                    sparams.Add("var", "date")
                    sparams.Add("order", "DESC")
                    sparams.Add("limit", Limit)
                    sparams.Add("satid", SatID)
                    sparams.Add("s", "[btype=1 AND " & sFreq & "]")
                Case enumSatFeedsFilter.feeds_only
                    sparams.Add("mode", "app")
                    sparams.Add("var", "date")
                    sparams.Add("order", "DESC")
                    sparams.Add("limit", Limit)
                    sparams.Add("satid", SatID)
                    sparams.Add("s", "[btype=2 AND " & sFreq & "]")
                Case enumSatFeedsFilter.apsk_16_32
                    sparams.Add("mode", "app")
                    sparams.Add("var", "date")
                    sparams.Add("order", "DESC")
                    sparams.Add("limit", Limit)
                    sparams.Add("satid", SatID)
                    sparams.Add("s", "[(modu=3 OR modu=4) AND " & sFreq & "]")
                Case enumSatFeedsFilter.only_acm_vcm
                    sparams.Add("mode", "app")
                    sparams.Add("var", "date")
                    sparams.Add("order", "DESC")
                    sparams.Add("limit", Limit)
                    sparams.Add("satid", SatID)
                    sparams.Add("s", "[cm=1 AND " & sFreq & "]")
            End Select

            If GetHTTP_JSON(URL, Nothing, sparams, jArray, err, "", StatusCode, StatusMsg) Then
                Dim cnt As Integer
                ' The array is sized from the JSON count, so an empty jArray gives a zero-length
                ' array and cnt stays 0.
                Dim results(jArray.Count - 1) As SEARCH_RESULT_PLUS

                ' Each child is expected to hold an object at position 0 whose keys match the
                ' field names read below. A missing or wrong-typed key throws and is logged by the
                ' Catch, which returns False.
                For Each item In jArray.Children
                    results(cnt).Freq = item.Item(0).Item("freq")
                    results(cnt).Pol = item.Item(0).Item("pol")
                    results(cnt).SR = item.Item(0).Item("sr")
                    results(cnt).FEC = item.Item(0).Item("fec")
                    results(cnt).ModType = item.Item(0).Item("modu")
                    results(cnt).Inversion = item.Item(0).Item("inver")
                    results(cnt).RollOff = item.Item(0).Item("rolloff")
                    results(cnt).Pilot = item.Item(0).Item("pilot")
                    results(cnt).CodingType = item.Item(0).Item("cm")
                    results(cnt).BitRate = item.Item(0).Item("bitrate")
                    ' The server sends SNR with a "." decimal point; swapping in the current
                    ' culture's separator lets later numeric conversion of SNR parse it correctly,
                    ' for example "9.5" becomes "9,5" under a comma-decimal culture.
                    results(cnt).SNR = Replace(item.Item(0).Item("snr"), ".", Application.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    results(cnt).RFLevel = item.Item(0).Item("rflevel")
                    results(cnt).CW = item.Item(0).Item("cw")
                    results(cnt).Info = "-"
                    results(cnt).Report_User = item.Item(0).Item("username")
                    results(cnt).Report_Type = item.Item(0).Item("btype")
                    results(cnt).Report_Text = item.Item(0).Item("report")
                    results(cnt).Report_ElapsedTime = item.Item(0).Item("elapsed")
                    results(cnt).Report_URL = item.Item(0).Item("url")
                    results(cnt).Device = item.Item(0).Item("device")
                    results(cnt).SatID = item.Item(0).Item("sid")
                    ' The server's sid is kept in SatID, but the name and orbital position come
                    ' from the active profile and not from the response.
                    results(cnt).SatName = SD.PROFILE.SATNAME
                    results(cnt).OrbPos = SD.PROFILE.SATORB
                    results(cnt).PLS_code = 0
                    results(cnt).PLS_mode = 3

                    cnt += 1
                Next

                If cnt > 0 Then
                    List = results
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Fills LW with one row per record, adding cells in column order: frequency, SR, polarization,
    ''' standard, modulation, inversion, FEC, roll-off, pilot, coding, RF level, SNR, carrier width,
    ''' bitrate and report text. It then writes the average SNR into the heading of column 11.
    ''' </summary>
    Public Sub LoadToList(Data() As SEARCH_RESULT_PLUS, LW As ListView, Optional list_type As enumList_type = enumList_type.normal, Optional LoadResultToTag As Boolean = False, Optional ClearList As Boolean = True, Optional cOutput_Combo As ComboBox = Nothing)

        Try
            ' An empty Data ends the method here. If Data is Nothing, Count throws, and this Catch
            ' only logs, so control moves on to the next block.
            If Data.Count = 0 Then Exit Sub

        Catch ex As Exception
            D("LoadToList: Data() is empty.", DebugType.ShowDate)
        End Try

        Try
            D("LoadToList() Start", DebugType.ShowElapsedTime)
            If ClearList Then LW.Items.Clear()

            Dim lwItem As New ListViewItem
            Dim n As Integer
            Dim LastSF As String
            Dim tpData As SEARCH_RESULT_PLUS
            Dim AveSNR As Double

            LW.BeginUpdate()

            n = 0
            LastSF = ""
            tpData = New SEARCH_RESULT_PLUS
            ' Loaded only when the last-scan filter is on. It is then compared with every row to
            ' tell transponders seen in that earlier scan (TPOldClr) from new ones (TPNewClr).
            Dim CurrentLastScan(0) As SEARCH_RESULT_PLUS
            Dim bUseLastScan As Boolean

            If SD.FILTERS.LastScan Then
                If LoadLastScan(CurrentLastScan, cOutput_Combo) Then
                    bUseLastScan = True
                    D("Usando LastScan: " & CurrentLastScan(0).SatID & ", cnt: " & (CurrentLastScan.Count) & ", first freq: " & CurrentLastScan(0).Freq & ", scantime: " & CurrentLastScan(0).TotalScanTime, DebugType.ShowDate)
                Else
                    bUseLastScan = False
                End If
            End If


            Dim bSF_TP_Present As Boolean
            Dim SumSNR As Double
            Dim nSNR = 0

            For Each tpData In Data
                Dim RepList As New ArrayList

                lwItem = New ListViewItem
                lwItem.ImageIndex = 0
                lwItem.ForeColor = TPNewClr

                ' Starting values for each row: icon 0, the "new" colour, and a placeholder report
                ' text that only appears when SatFeeds is enabled.
                If SD.SETTINGS.SatFeedsEnabled Then
                    LastSF = "No reported yet"
                Else
                    LastSF = ""
                End If

                ' The three colouring steps run in a fixed order. The black-list match sets only
                ' BackColor, while the last-scan and SatFeeds steps both set ForeColor, so a
                ' recent SatFeeds report colour replaces the last-scan colour.
                If list_type = enumList_type.normal Then '---------- NORMAL ---------------
                    'LOAD BLACKLIST COLOR
                    If SD.FILTERS.BlackList = True Then
                        If Compare2SearchResults(tpData, SD.RES.BlackList, SD.FILTERS.Umbral_BlackList) = True Then
                            lwItem.BackColor = BlackListClr
                        End If
                    End If

                    ''------ LOAD LAST SCAN COLOR ------------------
                    If SD.FILTERS.LastScan = True Then
                        If bUseLastScan = True Then
                            If Compare2SearchResults(tpData, CurrentLastScan, SD.FILTERS.Umbral_LastScan) = True Then
                                lwItem.ForeColor = TPOldClr
                            Else
                                lwItem.ForeColor = TPNewClr
                            End If
                        Else
                            lwItem.ForeColor = TPNewClr
                        End If
                    End If

                    ''------ LOAD SATFEEDS COLORS ---------------------------------
                    If SD.FILTERS.SatFeeds = True And SD.RES.bSatFeeds = True Then

                        ' Every report within Umbral_SatFeeds on the same polarization is added to
                        ' RepList. Only the first match copies its report fields, icon and age
                        ' colour into the row. For example, with a tolerance of 5, a report at
                        ' 11005 matches a row at 11002 (difference 3).
                        For Each tp As SEARCH_RESULT_PLUS In SD.RES.SatFeeds
                            If IsNumeric(tp.Freq) And (IsNumeric(tpData.Freq)) Then
                                Dim diff As Long
                                If tp.Freq >= tpData.Freq Then
                                    diff = (tp.Freq - tpData.Freq)
                                Else
                                    diff = (tpData.Freq - tp.Freq)
                                End If

                                If diff <= SD.FILTERS.Umbral_SatFeeds And tp.Pol = tpData.Pol Then
                                    Dim rdata As New SF_ReportsData
                                    rdata.ReportText = tp.Report_Text
                                    rdata.ReportType = tp.Report_Type
                                    rdata.ReportUser = tp.Report_User
                                    rdata.ReportElapsedTime = tp.Report_ElapsedTime
                                    rdata.ReportURL = tp.Report_URL

                                    RepList.Add(rdata)

                                    If bSF_TP_Present = False Then
                                        LastSF = tp.Report_Text & " @ " & tp.Report_User & ", " & SecondsToTimeElapsed(tp.Report_ElapsedTime) & " ago."
                                        tpData.Report_User = tp.Report_User
                                        tpData.Report_Text = tp.Report_Text
                                        tpData.Report_ElapsedTime = tp.Report_ElapsedTime
                                        tpData.Report_URL = tp.Report_URL
                                        tpData.Report_Type = tp.Report_Type
                                        lwItem.ImageIndex = tp.Report_Type

                                        ' Elapsed time is in seconds. Up to 3600 (one hour) gives
                                        ' SF1H_color, and up to 86400 (one day) gives SF24H_color.
                                        ' An older report keeps the colour already set.
                                        If tpData.Report_ElapsedTime <= 3600 Then
                                            lwItem.ForeColor = SF1H_color
                                        ElseIf tpData.Report_ElapsedTime <= (3600 * 24) Then
                                            lwItem.ForeColor = SF24H_color
                                        End If

                                        bSF_TP_Present = True
                                    End If
                                End If
                            End If

                        Next

                        ' The flag is reset after each row so the next row can take its own first
                        ' matching report.
                        bSF_TP_Present = False
                    End If

                ElseIf list_type = enumList_type.favs Then ' ------------------------------------------------------------------ FAVS ------------------------------------------------
                    ' Favourite records already carry their report fields, so the icon and text
                    ' come from the record itself instead of from a SatFeeds search.
                    lwItem.ImageIndex = tpData.Report_Type
                    LastSF = tpData.Report_Text

                ElseIf list_type = enumList_type.satfeeds_list Then ' -------------------------------------------------------------------- SAT_FEEDS ---------------------------------------
                    lwItem.ImageIndex = tpData.Report_Type
                    LastSF = tpData.Report_Text & " @ by " & tpData.Report_User & ", " & SecondsToTimeElapsed(tpData.Report_ElapsedTime) & " ago."

                    If tpData.Report_ElapsedTime <= 3600 Then
                        lwItem.ForeColor = SF1H_color
                    ElseIf tpData.Report_ElapsedTime <= (3600 * 24) Then
                        lwItem.ForeColor = SF24H_color
                    End If

                End If

                ' Every row gets a fresh list. Outside the normal branch, no matches are
                ' collected, so that list is empty.
                tpData.Report_Data = RepList

                lwItem.Text = mod_DVBVal.Freq(tpData.Freq, False, True)
                lwItem.SubItems.Add(mod_DVBVal.SR(tpData.SR, False, False))
                lwItem.SubItems.Add(mod_DVBVal.Pol(tpData.Pol))
                lwItem.SubItems.Add(mod_DVBVal.StdType(tpData.StdType, mod_DVBVal.tpFormat.None))
                lwItem.SubItems.Add(mod_DVBVal.Modulation(tpData.ModType, mod_DVBVal.tpFormat.None))
                lwItem.SubItems.Add(mod_DVBVal.SpectralInversion(tpData.Inversion))
                lwItem.SubItems.Add(mod_DVBVal.FEC(tpData.FEC, False))
                lwItem.SubItems.Add(mod_DVBVal.RollOff(tpData.RollOff))
                lwItem.SubItems.Add(mod_DVBVal.Pilot(tpData.Pilot))
                lwItem.SubItems.Add(mod_DVBVal.CodingType(tpData.CodingType))
                lwItem.SubItems.Add(mod_DVBVal.RFLevel(tpData.RFLevel, True))
                lwItem.SubItems.Add(mod_DVBVal.SNR(tpData.SNR, True))
                lwItem.SubItems.Add(mod_DVBVal.CarrierWidth(tpData.CW, True))
                lwItem.SubItems.Add(mod_DVBVal.BitRate(tpData.BitRate, True))
                lwItem.SubItems.Add(LastSF & " [" & tpData.Info & "]")

                ' Running mean over the rows loaded so far. For SNR values 10 and 12, AveSNR
                ' becomes 11, and 11 is written to the header as "SNR (11 dB)".
                SumSNR += tpData.SNR
                nSNR += 1
                AveSNR = SumSNR / nSNR

                ' The Tag holds either the full record, which the tag helpers and
                ' RemoveFromBlackList need, or just the row's position n within Data.
                If LoadResultToTag = True Then
                    lwItem.Tag = tpData
                Else
                    lwItem.Tag = n
                End If

                LW.Items.Add(lwItem)
                n += 1
            Next

            LW.BackColor = TPBackColor
            ' Column 11 is the SNR cell: the item text is column 0 and SNR is the eleventh
            ' sub-item added.
            LW.Columns(11).Text = "SNR (" & Math.Round(AveSNR, 1) & " dB)"

            LW.EndUpdate()

        Catch ex As Exception
            D("LoadToList crash: " & ex.StackTrace, DebugType.ShowDate)
        End Try

    End Sub

    ''' <summary>
    ''' Compara si dos Search_Results están en el mismo transponder (polarización y frecuencia)
    ''' </summary>
    ''' <param name="data_item"></param>
    ''' <param name="List"></param>
    ''' <returns></returns>
    Public Function Compare2SearchResults(data_item As SEARCH_RESULT_PLUS, List() As SEARCH_RESULT_PLUS, Optional Umbral As Integer = 1000) As Boolean
        ' The check is symmetric: the absolute frequency difference is compared with Umbral on the
        ' same polarization, and the first hit returns True. For example, 11000 against 11003
        ' gives a difference of 3, which is within 1000. An empty List gives False.
        Dim t As New SEARCH_RESULT_PLUS
        Dim diff As Integer

        For Each t In List
            If t.Pol = data_item.Pol Then
                If t.Freq >= data_item.Freq Then
                    diff = (t.Freq - data_item.Freq)
                Else
                    diff = (data_item.Freq - t.Freq)
                End If

                If diff <= Umbral Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Reads the combo item one position before SelectedIndex. When SelectedIndex is 0 or -1, that
    ''' index is out of range, and the Catch logs the error and returns False. With no combo, the
    ''' result is False without any lookup.
    ''' </summary>
    Public Function LoadLastScan(ByRef data() As SEARCH_RESULT_PLUS, combo As ComboBox) As Boolean
        Try
            If IsNothing(combo) = False Then
                D("Combo info: cnt = " & combo.Items.Count & ", selectedindex: " & combo.SelectedIndex, DebugType.ShowDate)
                Dim cItem As ComboBoxItem = combo.Items(combo.SelectedIndex - 1)

                If IsNumeric(cItem.Value) Then
                    D("Current LastScan item value: " & cItem.Value & " ( " & cItem.Text & ")", DebugType.ShowDate)

                    ' On True, data holds the transponders stored under that scan id for the
                    ' active profile and satellite. LoadToList then uses them as CurrentLastScan.
                    If BD_LoadTransponders("Reports",
                                       SD.PROFILE.ProfileID,
                                       SD.PROFILE.SATID,
                                       CLng(cItem.Value),
                                       data, 0) Then

                        Return True
                    End If
                End If

            End If

            Return False
        Catch ex As Exception
            D("LoadLastScan crash: " & ex.StackTrace, DebugType.ShowDate)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Replaces the combo's contents in the given order, with sorting turned off so indexes keep
    ''' matching ItemsToLoad. A default of -1 selects the last item; any other value is used as the
    ''' index itself.
    ''' </summary>
    Public Function LoadToComboBox(ItemsToLoad() As ComboBoxItem, ByRef myComboBox As ComboBox, Optional DefaultComboItemToLoad As Integer = 0) As Boolean
        Try
            D("Items: " & ItemsToLoad.Length, DebugType.ShowDate)
            myComboBox.BeginUpdate()
            myComboBox.Items.Clear()
            myComboBox.Sorted = False

            myComboBox.Items.AddRange(ItemsToLoad)

            If DefaultComboItemToLoad = -1 Then
                myComboBox.SelectedIndex = myComboBox.Items.Count - 1
            Else
                myComboBox.SelectedIndex = DefaultComboItemToLoad
            End If

            ' The group caption shows the item count minus 2. For example, five loaded items show
            ' "Output (3)".
            fMain.boxBLScanOptions.Text = "Output (" & myComboBox.Items.Count - 2 & ")"

            myComboBox.EndUpdate()

            Return True
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Each row's Tag must hold a SEARCH_RESULT_PLUS. A row is removed when any entry in items has
    ''' the same polarization and lies within Umbral_BlackList, and Exit For stops checking that row
    ''' after its first hit. cnt returns the number of rows removed. The result is True even when
    ''' nothing matched, and False only when an exception occurs.
    ''' </summary>
    Public Function RemoveFromBlackList(items() As SEARCH_RESULT_PLUS, lstView As ListView, Optional ByRef cnt As Integer = 0) As Boolean
        Try
            Dim lw As New ListViewItem
            Dim listRow, toRemove As New SEARCH_RESULT_PLUS
            Dim nRemoved As Integer
            Dim diff As Integer

            For Each lw In lstView.Items
                listRow = lw.Tag

                For Each toRemove In items
                    If listRow.Pol = toRemove.Pol Then
                        If listRow.Freq >= toRemove.Freq Then
                            diff = (listRow.Freq - toRemove.Freq)
                        Else
                            diff = (toRemove.Freq - listRow.Freq)
                        End If

                        If diff <= SD.FILTERS.Umbral_BlackList Then
                            lw.Remove()
                            nRemoved += 1
                            Exit For
                        End If
                    End If
                Next
            Next

            cnt = nRemoved

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
