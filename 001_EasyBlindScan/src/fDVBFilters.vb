' A window that lists the transport stream's PIDs from TS.Filter and refreshes it live. A
' BackgroundWorker loops every 500 ms, marshalling Stats onto the UI thread each pass and
' ReloadFilters about once a second. ReloadFilters pulls the filtered PID list, scales the bitrate
' bar and either rebuilds or updates the ObjectListView rows; GetInfo then writes the summary
' label. Closing only hides the form and cancels the worker, and showing it again restarts the
' worker.
Imports BrightIdeasSoftware
Imports TSA

Public Class fDVBFilters

    Dim lastKey As Keys

    ''' <summary>
    ''' Escape closes the form, which FormClosing turns into a hide; every other key goes on to the
    ''' normal handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        Else
            lastKey = keyData
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    Private Sub fDVBFilters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The position is restored before the IsPro check, so it is loaded even when the form
            ' closes at once.
            LoadFormPosition("DVBFilters", Me, fMain)

            ' Without IsPro the form shows the message and closes, which only hides it through
            ' FormClosing; the layout line after this block still runs.
            If Not IsPro Then
                ShowMSG()
                Me.Close()
            Else

                With OlvColumnBitRate
                    .AspectToStringConverter = Function(a) FormatToSpeed(a)
                End With

                ' With CustomSorter set, column clicks go to Ordenar, which sorts the rows through
                ' a ColumnComparer on ListViewItemSorter.
                lstObjFilters.CustomSorter = AddressOf Ordenar

                If Not work_RefreshFilters.IsBusy Then work_RefreshFilters.RunWorkerAsync()

                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' first list is loaded by the explicit ReloadFilters call below.
                cShowFilters.SelectedIndex = cls_PIDFiltering.enum_FilterSelection.ACTIVE
                lstObjFilters.Sort(OlvColumn1, SortOrder.Ascending)

                ReloadFilters()

                lstObjFilters.EmptyListMsg = "Empty"
            End If

            tableLayoutTSInfo.Top = lstObjFilters.Bottom + 4
        Catch ex As Exception
            D("Load fDVBFilters Form: " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try


    End Sub

    Private Sub Ordenar(ByVal col As OLVColumn, ByVal sort As SortOrder)
        lstObjFilters.ListViewItemSorter = New ColumnComparer(col, sort)
    End Sub

    ''' <summary>
    ''' first_time is kept across calls so that only the first load, a size jump or a forced reload
    ''' rebuilds the rows and resets the checkbox setup.
    ''' </summary>
    Dim first_time As Boolean = True
    Dim curr_pid_cnt As Integer = 0

    Private Sub ReloadFilters(Optional forceReload As Boolean = False)
        Try
            D("ReloadFilters (objlistview!", CType(7, DebugType), 0)

            Dim MaxBitRate As Double = 0.0
            Dim isFilterOn As Boolean = False
            ' The combo's index is passed as the filter selection, so the item order in
            ' cShowFilters must match cls_PIDFiltering.enum_FilterSelection.
            Dim list_PIDS As List(Of cls_PIDFiltering.PID_Manager) = TS.Filter.GetFilters(cShowFilters.SelectedIndex, isFilterOn)

            ' 1500 or more PIDs are taken as abnormal: the list is emptied and its empty message
            ' replaced instead of rendering them.
            If list_PIDS.Count < 1500 Then

                'get max bitrate from PIDs to set properly the OLVBar
                For Each PID In list_PIDS
                    ' The full-TS entry is left out of the maximum because it carries the whole
                    ' stream's rate and would dwarf every single PID.
                    If Not PID.PID = RO.FULL_TS_PID Then
                        If PID.BitRate > MaxBitRate Then MaxBitRate = PID.BitRate
                        ' While the running maximum is still zero it becomes 1.0, so all-zero
                        ' bitrates give a bar range of 0 to 1 rather than 0 to 0; any larger rate
                        ' met later replaces it.
                        If MaxBitRate = 0.0 Then MaxBitRate = 1.0
                    End If
                Next

                OlvBar.Renderer = New BarRenderer(0, MaxBitRate)
                OlvColumnBitRate.Text = "BitRate (max: " & FormatToSpeed(MaxBitRate) & ")"

                Dim countGap As Integer = 0
                ' countGap is the size gap between the shown list and the new PID list. A gap of 2
                ' or more forces a full SetObjects; a smaller gap only refreshes rows in place. For
                ' example, 10 rows against 12 PIDs rebuilds, and 10 against 11 updates.
                If lstObjFilters.Items.Count > list_PIDS.Count Then
                    countGap = lstObjFilters.Items.Count - list_PIDS.Count
                Else
                    countGap = list_PIDS.Count - lstObjFilters.Items.Count
                End If

                If countGap >= 2 Then
                    first_time = True
                End If


                If first_time Or forceReload Then
                    lstObjFilters.ShowGroups = False
                    lstObjFilters.CheckBoxes = True
                    lstObjFilters.CheckedAspectName = "Filter"

                    ' SetObjects replaces the rows and the sort is applied again; UpdateObjects in
                    ' the other branch keeps the current rows and refreshes them in place.
                    lstObjFilters.SetObjects(list_PIDS)
                    lstObjFilters.Sort(OlvColumn1, SortOrder.Ascending)

                    first_time = False
                Else
                    lstObjFilters.UpdateObjects(list_PIDS)
                End If


                ' GetInfo reads lstObjFilters.Items.Count, so it must run after the list has been
                ' set or updated.
                GetInfo(list_PIDS)

                D("List: " & lstObjFilters.Items.Count & ", PIDManager: " & list_PIDS.Count & ", forceReload: " & forceReload, DebugType.ShowDate, 0)
            Else
                lstObjFilters.SetObjects(New List(Of cls_PIDFiltering.PID_Manager))
                lstObjFilters.EmptyListMsg = "Anormal PID usage. Show list cancelled."
            End If


        Catch ex As Exception
            D("ReloadFilters: " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

    Private Sub GetInfo(PIDS As List(Of cls_PIDFiltering.PID_Manager))
        Try

            Dim nScrambled As Integer = 0
            For Each obj In PIDS
                ' Scrambled PIDs are counted without the full-TS entry.
                If Not obj.PID = RO.FULL_TS_PID Then
                    If obj.IsScrambled Then
                        nScrambled += 1
                    End If
                End If
            Next

            ' While data is flowing the label shows in/out speeds and the row count; otherwise it
            ' names the device and whether the PID filter is set.
            If SD.SIGNAL.IsPIDFilterWorking Then
                lbl_info.Text = "In: " & FormatToSpeed(SD.TS.InputSpeed) & ", out: " & FormatToSpeed(SD.TS.OutputSpeed) & " | " & lstObjFilters.Items.Count & " PIDs on the list which " & nScrambled & " of them are scr."
            Else
                lbl_info.Text = "No data input detected from " & SD.DEVICE.name & " | PIDFilter is " & If(SD.SIGNAL.IsSetPIDFilter, "ON", "OFF")
            End If
        Catch ex As Exception
            D("GetInfo: " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

    Private Sub work_RefreshFilters_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles work_RefreshFilters.DoWork
        Dim cnt As Integer = 0

        ' cnt starts at 0, so the first reload comes on the third pass (about 1 s) and then every
        ' second pass (about every 1 s). Invoke runs both calls on the UI thread and blocks the
        ' worker until they finish.
        Do
            If work_RefreshFilters.CancellationPending Then
                Exit Do
            Else
                Me.Invoke(Sub() Stats())

                If cnt >= 2 Then
                    ' While no data flows the reload is forced, so the rows are rebuilt on each of
                    ' these passes.
                    Me.Invoke(Sub() ReloadFilters(Not SD.SIGNAL.IsPIDFilterWorking))
                    cnt = 0
                End If

                Threading.Thread.Sleep(500)

                cnt += 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Maps an error counter to a label colour: 0 is dark grey, 1 to 10 amber, 11 to 99 orange, 100
    ''' and above red; a CC count of 42, for example, shows orange.
    ''' </summary>
    Private Function getColor(val As ULong) As Color
        If val > 0 And val <= 10 Then
            Return Color.FromArgb(169, 132, 6)
        ElseIf val > 10 And val < 100 Then
            Return Color.FromArgb(255, 127, 39)
        ElseIf val >= 100 Then
            Return Color.FromArgb(255, 0, 0)
        Else
            Return Color.FromArgb(64, 64, 64)
        End If
    End Function

    Private Sub Stats()
        Try
            ' The counters are only refreshed while the filter sees data; otherwise the uptime
            ' label waits and the indicator turns red.
            If SD.SIGNAL.IsPIDFilterWorking Then
                lbl_uptime.Text = "UP: " & MilliSecToHMS(TS.Filter.UpTime.ElapsedMilliseconds, False)
                lbl_sync.Text = "SYN: " & TS.Filter.SYNC_Counter
                lbl_tei.Text = "TEI: " & TS.Filter.TEI_Counter
                lbl_cc.Text = "CC: " & TS.Filter.CC_Counter

                lblIsPIDFilteringWorking.BackColor = Color.Green

                lbl_sync.ForeColor = getColor(TS.Filter.SYNC_Counter)
                lbl_tei.ForeColor = getColor(TS.Filter.TEI_Counter)
                lbl_cc.ForeColor = getColor(TS.Filter.CC_Counter)

                ToolTip1.SetToolTip(lbl_sync, "TS Sync (InBuffer: " & SD.TS.TSPacket_LEN & " Bytes, SyncPos: " & TS.sync_pos_start & " Byte)")
            Else
                lbl_uptime.Text = "Waiting ..."
                lblIsPIDFilteringWorking.BackColor = Color.Red
            End If

        Catch ex As Exception
            D("Stats: " & ex.Message & ", " & ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

    Private Sub fDVBFilters_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveFormPosition("DVBFilters", Me)
    End Sub

    ''' <summary>
    ''' Closing is always cancelled and the form only hides, so the instance and its list survive.
    ''' The position is saved here, as FormClosed does not run. The worker is stopped here and
    ''' restarted from VisibleChanged when the form is shown again, or when it ends if it was still
    ''' stopping then.
    ''' </summary>
    Private Sub fDVBFilters_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveFormPosition("DVBFilters", Me)
        work_RefreshFilters.CancelAsync()
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub lstObjFilters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstObjFilters.SelectedIndexChanged

    End Sub

    Private Sub lstObjFilters_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstObjFilters.ItemChecked

        ' The row text is compared with the full-TS PID. Toggling that row turns Filter off on
        ' every other PID, and toggling any other row turns it off on the full-TS entry, so the
        ' two never stay on together. This runs on both check and uncheck.
        If e.Item.Text = RO.FULL_TS_PID Then

            For Each PID In TS.Filter.PIDFilter_List
                If Not PID.PID = RO.FULL_TS_PID Then
                    PID.Filter = False
                End If
            Next
        Else
            TS.Filter.PIDFilter_List(RO.FULL_TS_PID).Filter = False
        End If



    End Sub

    Private Sub lstObjFilters_FormatRow(sender As Object, e As FormatRowEventArgs) Handles lstObjFilters.FormatRow

        ' Scrambled PIDs get red text and filtered PIDs a tan background; the other rows are set
        ' back to default colours, since rows can be reused when updated in place.
        Dim newPID As cls_PIDFiltering.PID_Manager = e.Model

        If newPID.IsScrambled Then
            e.Item.ForeColor = Color.Red
        Else
            e.Item.ForeColor = Color.Black
        End If

        If newPID.Filter Then
            e.Item.BackColor = Color.Tan
        Else
            e.Item.BackColor = SystemColors.Window
        End If

    End Sub

    Private Sub btnResetStats_Click(sender As Object, e As EventArgs) Handles btnResetStats.Click
        lbl_info.Text = "Resetting PID stats ..."
        TS.Filter.Reset(cls_PIDFiltering.enumReset.STATS, "btnResetStats (fDVBFilters)")
        ' Stats is called at once so the reset counters show without waiting for the worker's next
        ' pass.
        Stats()
    End Sub

    Private Sub cShowFilters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cShowFilters.SelectedIndexChanged

    End Sub

    Private Sub cShowFilters_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cShowFilters.SelectionChangeCommitted
        ' Changing the selection forces a rebuild, since the new list may differ in content while
        ' its size differs by less than 2.
        ReloadFilters(True)
    End Sub

    Private Sub btnFiltersHelp_Click(sender As Object, e As EventArgs) Handles btnFiltersHelp.Click
        MessageBox.Show("You can control what PIDs are active, filtered and also change his status (filtered or not) on the fly just clicking in the checkbox of every PID item.", "Info")
    End Sub

    Private Sub fDVBFilters_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' If the worker is still stopping after a hide, IsBusy skips the start here and
            ' RunWorkerCompleted restarts it instead.
            If Not work_RefreshFilters.IsBusy Then work_RefreshFilters.RunWorkerAsync()
        End If

    End Sub

    Private Sub work_RefreshFilters_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles work_RefreshFilters.RunWorkerCompleted
        ' The worker only ends through cancellation, so it is restarted only when the form is
        ' visible again by then.
        If Me.Visible Then work_RefreshFilters.RunWorkerAsync()
    End Sub

End Class
