' Runs a queue of scan profiles one after another by driving the main form's blind scan, and lets
' the user order, check and save that queue. LoadSettings builds the list rows from the MultiSat
' settings section, the main form's profile list and each profile's ini file. The Start button
' runs a background worker that reports phases 0, 1 and 2 for each checked row to the UI thread,
' which selects the profile on the main form, starts its scan and marks the row done. Between
' phases the worker polls the shared BLScanStatus, BLScan_Busy and LoadTP_Busy values. Drag and
' drop reorders rows, and the save button stores their order and check marks for the next load.
Imports System.Threading

Public Class fMultiSat
    Private last As Integer = 0

    Private Sub fMultiSat_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        mod_funcs.SaveFormPosition("MultiSat", Me)
    End Sub

    Private Sub fMultiSat_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is blocked while the worker runs, since the worker calls Invoke on this form and
        ' drives the main form.
        If work_BSControl.IsBusy Then
            e.Cancel = True
            MessageBox.Show("Multi-Sat Scanning is currently working. Please Stop the task before close this window.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub fMultiSat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mod_funcs.LoadFormPosition("MultiSat", Me, fMain)
        LoadSettings()
    End Sub
    ''' <summary>
    ''' Saved entries from item_0 onward come first, in saved order, each matched by name to a
    ''' profile in the main form's list. At the first missing entry, every profile not yet listed is
    ''' appended and the loop ends. Example: with item_0 "1|Astra" and no item_1, Astra is listed
    ''' checked, then all other profiles follow unchecked. Filter 3 shows only DiSEqC 1.2 values in
    ''' the DiSEqC column.
    ''' </summary>
    Public Sub LoadSettings(Optional ByVal Filter As Integer = 0)
        lstProfiles.Items.Clear()
        For b As Integer = 0 To 100
            Dim profile As String = IniConfig.GetKeyValue("MultiSat", "item_" & b, "")
            Dim checked As Integer = 0
            If profile <> String.Empty Then
                ' A saved entry is "flag|name": the first character is the check flag and the name
                ' starts after the separator at index 1.
                checked = CInt(profile.Substring(0, 1))
                profile = profile.Substring(2)
            End If

            For a As Integer = 0 To fMain.cGlobalProfiles.Items.Count - 1
                ' FindItemWithText also searches subitems, so this finds a row already listing
                ' this profile name, which keeps appended profiles from duplicating saved ones.
                Dim item As ListViewItem = lstProfiles.FindItemWithText(fMain.cGlobalProfiles.Items.Item(a))
                If profile = fMain.cGlobalProfiles.Items(a) Or (profile = String.Empty And item Is Nothing) Then
                    Dim profpath As String = SD.PATH.Profiles & fMain.cGlobalProfiles.Items(a) & ".ini"
                    Dim profini As New IniFile
                    profini.Load(profpath)

                    Dim satpos As String = profini.GetKeyValue("LNB", "SatPos", "-")
                    Dim diseqc As String = ""

                    Dim sec As String = "DiSEqC"
                    ' Reads DiSEqC entries of the form "type|value" in key order until the first
                    ' missing key, joining them as "type (value) → ...", and drops the trailing
                    ' arrow at that point.
                    For c As Integer = 0 To 50
                        Dim dv As String = " → "
                        Dim dType As String = profini.GetKeyValue(sec, "item_" & c, "")
                        If dType.Length = 0 Then
                            If diseqc.EndsWith(dv) Then
                                diseqc = diseqc.Substring(0, diseqc.Length - dv.Length)
                            End If
                            Exit For

                        End If
                        Dim dsplit() As String = Split(dType, "|")
                        Select Case Filter
                            Case 3
                                If dsplit(0) = "DiSEqC 1.2" Then
                                    ' Under filter 3 the values are joined with no separator.
                                    diseqc = diseqc & dsplit(1)
                                End If
                            Case Else
                                diseqc = diseqc & dsplit(0) & " (" & dsplit(1) & ")" & dv
                        End Select

                    Next
                    If diseqc = String.Empty Then
                        diseqc = "-"
                    End If

                    Dim litem As New ListViewItem
                    ' The number column holds the profile's 1-based position in the main form's
                    ' list, not the row position, so it stays with the row when rows are
                    ' reordered.
                    litem.Text = (a + 1)
                    litem.SubItems.Add(IO.Path.GetFileNameWithoutExtension(profpath))
                    litem.SubItems.Add(OrbitalToString(SatIDtoOrbitalPos(CInt(satpos))) & " (" & satpos & ")")
                    litem.SubItems.Add(diseqc)
                    ' The status column (index 4) and scan counter (index 5) start as "-" and "0";
                    ' the progress handler updates them.
                    litem.SubItems.Add("-")
                    litem.SubItems.Add("0")
                    litem.Checked = CBool(checked)
                    lstProfiles.Items.Add(litem)
                End If

            Next
            Me.Text = "EBSpro's profiles (" & lstProfiles.Items.Count & ")"

            If profile = String.Empty Then
                Exit For
            End If
        Next

    End Sub


    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        If work_BSControl.IsBusy Then
            ' The same button stops a running worker; the worker notices the cancel at its next
            ' poll.
            work_BSControl.CancelAsync()
        Else
            work_BSControl.RunWorkerAsync()
        End If
    End Sub

    Private Sub work_BSControl_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles work_BSControl.DoWork
        Do
            ' Controls belong to the UI thread, so the worker reads and writes them through
            ' Invoke.
            Me.Invoke(Sub() btnStart.Text = "Stop")
            For a As Integer = 0 To lstProfiles.Items.Count - 1
                ' A row is started only while the scanner is Idle or ScanDone; otherwise it is
                ' passed over for this pass.
                If (BLScanStatus = BLScanStates.Idle Or BLScanStatus = BLScanStates.ScanDone) And (BLScanStatus <> BLScanStates.DiseqcScanning Or BLScanStatus <> BLScanStates.ReachNowPort) Then
                    If Me.Invoke(Function() lstProfiles.Items(a).Checked) Then
                        ' Phase 0 makes the UI thread select this profile on the main form; the
                        ' one-second pause gives that handler time to run before the busy flags
                        ' are polled.
                        work_BSControl.ReportProgress(0, a)
                        Thread.Sleep(1000)
                        ' Waits for the main form's scan and transponder loading to finish; a
                        ' cancel here leaves the method at once.
                        Do Until BLScan_Busy = False And LoadTP_Busy = False
                            Thread.Sleep(500)
                            If work_BSControl.CancellationPending Then
                                Exit Sub
                            End If
                        Loop
                        work_BSControl.ReportProgress(1, a)
                        ' Setting DiseqcScanning before waiting means a ScanDone left by the
                        ' previous profile cannot end the wait early; only a new ScanDone, a
                        ' Stopped or a cancel does.
                        BLScanStatus = BLScanStates.DiseqcScanning
                        Do
                            Thread.Sleep(500)
                        Loop Until BLScanStatus = BLScanStates.ScanDone OrElse BLScanStatus = BLScanStates.Stopped OrElse work_BSControl.CancellationPending
                        work_BSControl.ReportProgress(2, a)
                    End If
                End If
                If work_BSControl.CancellationPending Then
                    Exit For
                End If
            Next
        Loop While Me.Invoke(Function() chkLoop.Checked) And work_BSControl.CancellationPending = False
        ' Leaves the shared status at ScanDone when the passes end normally or a cancel is seen
        ' outside the busy wait.
        BLScanStatus = BLScanStates.ScanDone
    End Sub

    Private Sub work_BSControl_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles work_BSControl.ProgressChanged
        ' UserState carries the row index, and ProgressPercentage carries a phase code of 0, 1 or
        ' 2 rather than a percentage.
        Dim id As Integer = e.UserState.ToString

        If e.ProgressPercentage = 0 Then
            D("MultiSat profile set: " & lstProfiles.Items(id).SubItems(1).Text, DebugType.ShowDate, 0)
            fMain.cGlobalProfiles.SelectedItem = lstProfiles.Items(id).SubItems(1).Text
            lstProfiles.Items(id).SubItems(4).Text = "Preparing ..."
            lstProfiles.Items(id).ForeColor = Color.Red
        End If

        If e.ProgressPercentage = 1 Then
            ' Phase 1 starts the scan by calling the main form's start button handler directly on
            ' the UI thread.
            fMain.btnStartBS_Click(sender, e)
            lstProfiles.Items(id).SubItems(4).Text = "Scanning ..."
            lstProfiles.Items(id).ForeColor = Color.Green
        End If

        If e.ProgressPercentage = 2 Then
            lstProfiles.Items(id).SubItems(4).Text = "Done."
            lstProfiles.Items(id).ForeColor = Color.Black
            ' The counter text is added to as a number, so "2" becomes 3 after another finished
            ' scan.
            lstProfiles.Items(id).SubItems(5).Text = lstProfiles.Items(id).SubItems(5).Text + 1
        End If
    End Sub

    Private Sub Tmr_Tick(sender As Object, e As EventArgs) Handles Tmr.Tick

    End Sub

    Private Sub work_BSControl_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles work_BSControl.RunWorkerCompleted
        btnStart.Text = "Start"
    End Sub

    Private Sub cDiseqcFilter_Click(sender As Object, e As EventArgs) Handles cDiseqcFilter.Click

    End Sub

    Private Sub cDiseqcFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cDiseqcFilter.SelectedIndexChanged
        ' Rebuilding reloads from the saved settings, so unsaved order and check changes are lost
        ' and the status and counter columns are reset.
        LoadSettings(cDiseqcFilter.SelectedIndex)
        popupMenu.Close()
    End Sub


    Private Sub lstProfiles_DragDrop(sender As Object, e As DragEventArgs) Handles lstProfiles.DragDrop
        Try
            Dim lv As ListView = CType(sender, ListView)
            ' Drop coordinates arrive in screen space and are converted to the list's client space
            ' for GetItemAt.
            Dim dropX As Integer = lv.PointToClient(New Point(e.X, e.Y)).X
            Dim dropY As Integer = lv.PointToClient(New Point(e.X, e.Y)).Y

            If e.Data.GetDataPresent("System.Windows.Forms.ListViewItem", False) Then
                Dim dragItem As ListViewItem
                dragItem = CType(e.Data.GetData("System.Windows.Forms.ListViewItem"), ListViewItem)

                Dim item As ListViewItem
                item = lv.GetItemAt(dropX, dropY) 'returns the item at the mouse point.

                ' The dragged row itself, with all its cells, moves before the target row. A drop on
                ' empty space leaves item as Nothing and ends in the catch.
                If item.Index <> dragItem.Index Then
                    ' item.Index is read after the removal, so dragging row 1 onto row 4 inserts
                    ' at index 3, where the target now sits.
                    dragItem.Remove()
                    lv.Items.Insert(item.Index, dragItem)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Can not drag and drop here.", "Drag'n'Drop", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub lstProfiles_DragEnter(sender As Object, e As DragEventArgs) Handles lstProfiles.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub lstProfiles_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles lstProfiles.ItemDrag
        ' The ListViewItem itself is the drag data, which is the type DragDrop checks for.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub lstProfiles_MouseClick(sender As Object, e As MouseEventArgs) Handles lstProfiles.MouseClick

    End Sub

    Private Sub lstProfiles_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstProfiles.MouseDoubleClick
        ' Double-click selects the row's profile on the main form without starting a scan.
        fMain.cGlobalProfiles.SelectedItem = lstProfiles.SelectedItems(0).SubItems(1).Text
    End Sub

    Private Sub lstProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProfiles.SelectedIndexChanged

    End Sub

    Private Sub btnSaveMultiSat_Click(sender As Object, e As EventArgs) Handles btnSaveMultiSat.Click
        For a As Integer = 0 To lstProfiles.Items.Count - 1
            ' Stores each row in list order as "flag|name", the form LoadSettings reads, so
            ' dragged order and check marks return on the next load.
            IniConfig.SetKeyValue("MultiSat", "item_" & a, CInt(Int(lstProfiles.Items(a).Checked)) & "|" & lstProfiles.Items(a).SubItems(1).Text, "")
        Next
    End Sub

    Private Sub UncheckMenuItem_Click(sender As Object, e As EventArgs) Handles UncheckMenuItem.Click
        For a As Integer = 0 To lstProfiles.Items.Count - 1
            lstProfiles.Items(a).Checked = False
        Next
    End Sub

    Private Sub MarkAllMenuItem_Click(sender As Object, e As EventArgs) Handles MarkAllMenuItem.Click
        For a As Integer = 0 To lstProfiles.Items.Count - 1
            lstProfiles.Items(a).Checked = True
        Next
    End Sub

    Private Sub btnRestartOrder_Click(sender As Object, e As EventArgs) Handles btnRestartOrder.Click
        ' With the section gone, LoadSettings finds no saved entries and lists every profile in
        ' the main form's order, unchecked.
        IniConfig.RemoveSection("MultiSat")
        LoadSettings()
    End Sub
End Class
