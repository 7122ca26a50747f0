''' <summary>
''' The main window's start, blind scan and checks, through the shipped settings and the stand-in tuner.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Showing the new window raises its Load, where these tests expect the tuner to be started and
    ''' the shipped profiles to be listed. Callers dispose the window through Using.
    ''' </summary>
    Private Shared Function Started() As fMain
        Dim f As New fMain
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Unlike AnalyzerTests' WaitFor, this one does not assert on timeout. After 20 seconds it
    ''' simply returns, and the caller's next assertion reports the failure.
    ''' </summary>
    Private Shared Sub WaitFor(done As Func(Of Boolean))
        Dim clock As Stopwatch = Stopwatch.StartNew
        Do Until done() OrElse clock.ElapsedMilliseconds > 20000
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub Start_OpensTheTunerAndListsAndLoadsTheShippedProfiles()
        Using f As fMain = Started()
            Assert.True(SD.DEVICE.isOn)
            Assert.Contains("Astra 19.2E", f.cGlobalProfiles.Items.Cast(Of String))
            Assert.Contains("Hotbird 13.0E", f.cGlobalProfiles.Items.Cast(Of String))
            ' Setting SelectedItem raises the combo's change event, and the chosen profile is
            ' loaded within that call. Its SATID, LNB switch frequency, range start and two
            ' satellites are in place when the next line runs.
            f.cGlobalProfiles.SelectedItem = "Hotbird 13.0E"
            Assert.Equal("0130", SD.PROFILE.SATID)
            Assert.Equal(11700000, SD.LNB.LOFSW)
            Assert.Equal(10700, SD.LNB.START_RANGE)
            Assert.Equal(2, f.cSatList.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub BlindScan_ListsAndSavesTheTransponders_EndsInScanDone()
        Using f As fMain = Started()
            f.cGlobalProfiles.SelectedItem = "Astra 19.2E"
            ' The click handler is called directly, with no sender, so the button need not be
            ' shown or enabled.
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            ' Waiting for Stopped as well ends the wait early if the scan stops, so the next
            ' assertion reports Stopped rather than a 20-second timeout.
            WaitFor(Function() BLScanStatus = BLScanStates.ScanDone OrElse BLScanStatus = BLScanStates.Stopped)
            ' BLScanStatus is converted so that both arguments have the enum type that
            ' Assert.Equal compares.
            Assert.Equal(BLScanStates.ScanDone, CType(BLScanStatus, BLScanStates))
            Assert.False(BLScan_Busy)
            ' listed is a lazy query over the list's rows, which come in scan order (11479, 12604,
            ' 11038), not by frequency.
            Dim listed = f.lstBLScan.Items.Cast(Of System.Windows.Forms.ListViewItem).Select(Function(i) CType(i.Tag, SEARCH_RESULT_PLUS).Freq)
            Assert.Equal({11479000UI, 12604000UI, 11038000UI}, listed)

            Dim scans() As ComboBoxItem = Nothing, saved() As SEARCH_RESULT_PLUS = Nothing, n As Integer
            Assert.True(BD_LoadReportsList(SD.PROFILE.ProfileID, "0192", scans, True))
            ' The last report for this profile and satellite "0192" is taken as the scan just run,
            ' and its transponders are loaded by that report's value.
            Assert.True(BD_LoadTransponders(TableName, SD.PROFILE.ProfileID, "0192", CLng(scans.Last.Value), saved, n))
            ' Both sides are sorted, so the stored order does not matter, only the set of
            ' frequencies.
            Assert.Equal(listed.OrderBy(Function(x) x), saved.Select(Function(s) s.Freq).OrderBy(Function(x) x))
            ' A scan whose array holds an item without frequency is still listed by BD_LoadReportsList2.
            Dim sat As String = "T" & GetTimestampUtc()
            ' A satellite ID built from the current timestamp gets a report list of its own, so
            ' exactly one entry is expected.
            Assert.True(BD_Save(TableName, SD.PROFILE.ProfileID, sat, GetTimestampUtc(), 0, {saved(0), New SEARCH_RESULT_PLUS}))
            Assert.True(BD_LoadReportsList2(SD.PROFILE.ProfileID, sat, scans, True))
            Assert.Single(scans)
            ' BD_FindColumn answers for the table asked, not the one it read first.
            Assert.True(BD_Execute("CREATE TABLE IF NOT EXISTS OtherCols (a INTEGER)"))
            Assert.True(BD_FindColumn("freq", TableName))
            Assert.False(BD_FindColumn("freq", "OtherCols"))
        End Using
    End Sub

    <Fact>
    Public Sub SecondScan_ColoursTheFirstScansTranspondersOld_AndOutputListsEachScan()
        ' A new default instance (whose group box LoadToComboBox titles) on this test's thread.
        Global.EasyBlindScan.My.MyProject.Forms.fMain = Nothing
        ' Setting the My.Forms default instance to Nothing disposes the old form, so reading the
        ' property again builds a new fMain on this thread.
        Dim f As fMain = Global.EasyBlindScan.My.MyProject.Forms.fMain
        f.Show()
        f.cGlobalProfiles.SelectedItem = "Astra 19.2E"
        ' The first scan stops below 12604 H, which the second then finds new.
        For Each stopMHz As Integer In {12000, 12750}
            Threading.Thread.Sleep(1100)
            SD.LNB.STOP_RANGE = stopMHz
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            WaitFor(Function() BLScanStatus = BLScanStates.ScanDone OrElse BLScanStatus = BLScanStates.Stopped)
        Next
        Dim colour = f.lstBLScan.Items.Cast(Of System.Windows.Forms.ListViewItem).ToDictionary(Function(i) CType(i.Tag, SEARCH_RESULT_PLUS).Freq, Function(i) i.ForeColor)
        ' 11038 and 11479 were found by both scans and take the old colour; 12604, found only by
        ' the second scan, takes the new one.
        Assert.Equal({TPOldClr, TPOldClr, TPNewClr}, {colour(11038000UI), colour(11479000UI), colour(12604000UI)})

        Dim entries = f.cOutput.Items.Cast(Of ComboBoxItem).Select(Function(i) i.Text).ToList
        ' The first two entries are fixed, and each scan adds one entry whose " | n @ " part
        ' matches its transponder count: 2 for the first scan, 3 for the second.
        Assert.Equal({"<>", "Favorites"}, entries.Take(2))
        Assert.Contains(" | 2 @ ", entries(entries.Count - 2))
        Assert.Contains(" | 3 @ ", entries.Last)
        ' The box title counts only the scan entries. It is entries.Count minus the two fixed
        ' ones; with 5 entries, for example, the title is "Output (3)".
        Assert.Equal("Output (" & entries.Count - 2 & ")", f.boxBLScanOptions.Text)
        ' Choosing the first scan's entry lists its 2 transponders; choosing "<>" at index 0
        ' empties the list.
        f.cOutput.SelectedIndex = entries.Count - 2
        Assert.Equal(2, f.lstBLScan.Items.Count)
        f.cOutput.SelectedIndex = 0
        Assert.Equal(0, f.lstBLScan.Items.Count)
    End Sub

    <Fact>
    Public Sub BlindScan_StartPressedAgainStopsIt_EndsInStopped()
        Using f As fMain = Started()
            f.cGlobalProfiles.SelectedItem = "Astra 19.2E"
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            ' The second call comes while the first scan is still busy, so it asks the scan to
            ' stop. The label changes within that call, and the final state is awaited afterwards.
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            Assert.Equal("Stopping ...", f.lblstatus.Text)
            WaitFor(Function() Not BLScan_Busy)
            Assert.Equal(BLScanStates.Stopped, CType(BLScanStatus, BLScanStates))
            Assert.StartsWith("Scan stopped: ", f.lblstatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_TunesAndShowsTheTransponderInTheAnalyzer_AlsoWhenOpen()
        Using f As fMain = Started()
            SD.SETTINGS.SmartTune = False
            f.cGlobalProfiles.SelectedItem = "Astra 19.2E"
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            WaitFor(Function() Not BLScan_Busy)
            ' In this mode a double-click must show the row in the analyzer and fill its service
            ' tree. This setting and SA_TabFocus are reset to 0 in Finally, because both are
            ' shared with later tests.
            DblClickAction = enum_DblClickAction.SA_TSA
            ' The default analyzer instance is the one the double-click shows, so its fields can
            ' be read here.
            Dim sa As fAnalyzer = Global.EasyBlindScan.My.MyProject.Forms.fAnalyzer
            Try
                ' The first row is opened while the analyzer is closed and the second while it is
                ' already open; each must show its own service.
                For Each t In {({"11479.000", "EBS Test 2 (Stand-in Sat)"}), ({"12604.000", "EBS Test 1 (Stand-in Sat)"})}
                    Dim row = f.lstBLScan.Items.Cast(Of System.Windows.Forms.ListViewItem).First(Function(i) i.Text = t(0))
                    ' The selection is cleared first so the double-click acts on this row alone.
                    ' The handler is non-public, so it is invoked by reflection.
                    f.lstBLScan.SelectedItems.Clear()
                    row.Selected = True
                    f.GetType().GetMethod("lstBLScan_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
                    Assert.True(sa.Visible)
                    Assert.Equal(t(0), sa.txtBS_freq.Text)
                    ' This WaitFor does not assert, so if no node appears, Nodes(0) below throws
                    ' instead.
                    WaitFor(Function() sa.tree_ts.Nodes.Count > 0 AndAlso Not sa.work_tsa.IsBusy)
                    Assert.Equal(t(1), sa.tree_ts.Nodes(0).Text)
                Next
            Finally
                ' The analyzer is closed and the stream call made even when an assertion fails,
                ' since both would otherwise carry over into later tests.
                sa.Close()
                TS.StartStream(False)
                DblClickAction = 0 : SA_TabFocus = 0
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CheckBasics_RefusesWithoutDeviceOrLock()
        ' Created but never shown, so its Load does not run and the device state is set by the
        ' test alone.
        Using f As New fMain
            Dim why As String = ""
            ' A fresh ClsDevice counts as not started, which gives "No device started.".
            SD.DEVICE = New ClsDevice
            Assert.False(f.CheckBasics(why))
            Assert.Equal("No device started.", why)
            Assert.True(StartDevice())
            ' With a new tuner result and the signal lock off, the refusal names the missing lock.
            ' Setting only SD.TUNER.Lock is then enough, even though SD.SIGNAL.Lock stays False.
            SD.TUNER = New SEARCH_RESULT_PLUS
            SD.SIGNAL.Lock = False
            Assert.False(f.CheckBasics(why))
            Assert.StartsWith("No signal locked", why)
            SD.TUNER.Lock = True
            Assert.True(f.CheckBasics(why))
        End Using
    End Sub

    <Fact>
    Public Sub PlayInter_HandsThePlayerTheTransponderStoredKey_WhileCWBISSManagementIsChecked()
        Dim args As String = Path.Combine(Path.GetTempPath(), "ebs_args_" & Guid.NewGuid().ToString("N"))
        Using f As fMain = Started()
            IniConfig.SetKeyValue("Player 1", "Path", "/bin/sh")
            ' sh -c runs the quoted script with "player" as $0 and the arguments PlayInter adds as
            ' $@, so echo writes exactly those arguments to the args file.
            IniConfig.SetKeyValue("Player 1", "Arg", "-c ""echo $@ > " & args & """ player")
            IniConfig.SetKeyValue("Player 1", "CloseApp", "0")
            ' The key is stored under satellite ID, frequency and polarisation letter joined by
            ' "|", matching the transponder passed below.
            IniConfig.SetKeyValue("Keys", "0192|11479000|H", "1122334455667788")
            Try
                f.CWBISSManagementToolStripMenuItem.Checked = True
                f.PlayInter("Player 1", New SEARCH_RESULT_PLUS With {.SatID = "0192", .Freq = 11479000, .Pol = POLARIZATION.POL_H}, fMain.TuningEnabled.OFF_)
                ' The args file is written by the player process, so the test waits until it
                ' exists and has content.
                WaitFor(Function() File.Exists(args) AndAlso New FileInfo(args).Length > 0)
                Assert.Equal("--ts-csa-ck=1122334455667788 --ts-csa2-ck=1122334455667788", File.ReadAllText(args).Trim())
                ' GetVars drops the dashes from a given key, so "1122-3344-5566" becomes the 12
                ' digits 112233445566. Both options carry that same key, and the result begins
                ' with a space.
                Assert.Equal(" --ts-csa-ck=112233445566 --ts-csa2-ck=112233445566", GetVars("", New SEARCH_RESULT_PLUS, "1122-3344-5566"))
            Finally
                ' The sections are removed even on failure, so later tests see neither the fake
                ' player nor the key.
                IniConfig.RemoveSection("Player 1")
                IniConfig.RemoveSection("Keys")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EXEisRunning_SkipsProcessesThatExitWhileTheListIsWalked()
        ' sh starts one short process after another, so some end between listing and reading.
        Using churn As Process = Process.Start("/bin/sh", "-c ""while :; do /bin/true; done""")
            Try
                ' Twenty calls give many chances to list a process that ends before it is read.
                ' Each call must return False, and none may throw.
                For i As Integer = 1 To 20
                    Assert.False(EXEisRunning("ebs_no_such_player"))
                Next
            Finally
                ' Disposing a Process does not end it, so the endless sh loop is killed here even
                ' when an assertion fails.
                churn.Kill()
            End Try
        End Using
    End Sub

End Class
