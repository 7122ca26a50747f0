''' <summary>
''' The Signal Analyzer (fAnalyzer) through its own handlers, with the stand-in tuner
''' (stubs/StreamReader, its default transponders.txt).
''' </summary>
Public Class AnalyzerTests
    Implements IDisposable

    ''' <summary>
    ''' The form under test. xUnit builds a new AnalyzerTests for each test, so each test gets its
    ''' own form, work folder and device start, and Dispose tears them down after that test.
    ''' </summary>
    Private ReadOnly f As fAnalyzer

    Public Sub New()
        ' A fresh folder under the temp path for each test, named by a 32-digit GUID. The trailing
        ' separator lets callers append a file name directly, as AddToFavorites does with
        ' "EBSpro.db".
        SD.PATH.WorkDir = Path.Combine(Path.GetTempPath(), "ebs_sa_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(SD.PATH.WorkDir)
        ' SD is state that all tests share, and MainTests changes STOP_RANGE. The LNB values and
        ' scan range are therefore set here, before the device starts, so every test begins from
        ' the same point.
        SD.LNB.LOF1 = 9750000 : SD.LNB.LOF2 = 10600000 : SD.LNB.LOFSW = 11700000
        SD.LNB.START_RANGE = 10700 : SD.LNB.STOP_RANGE = 12750
        SD.SETTINGS.SmartTune = False
        ' Left off so a tune does not fill the TS tree. The MIS and TSAnalysis tests turn it on,
        ' and Dispose sets it back to True.
        ShowTSAnalyzer = False
        ' The device must be running before fAnalyzer is created. A failed start fails the test
        ' here rather than inside a handler.
        Assert.True(StartDevice())
        f = New fAnalyzer
        f.Show()
    End Sub

    ''' <summary>
    ''' The form is closed and disposed before TS.StartStream(False) is called, and ShowTSAnalyzer
    ''' is restored, because the stream state and that flag both outlive this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        f.Dispose()
        TS.StartStream(False)
        ShowTSAnalyzer = True
    End Sub

    ''' <summary>
    ''' Polls cond every 20 ms while pumping the message loop, so the form's background work can
    ''' post its results on this thread. After 20 seconds it stops and asserts cond once more, so a
    ''' timeout fails the test instead of hanging it.
    ''' </summary>
    Private Shared Sub WaitFor(cond As Func(Of Boolean))
        Dim clock As Stopwatch = Stopwatch.StartNew
        Do Until cond() OrElse clock.ElapsedMilliseconds > 20000
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(cond())
    End Sub

    ''' <summary>
    ''' Button.PerformClick does nothing unless the button can be selected, so the set-channel tab
    ''' is shown first. pol is used as a combo index, which works only while cTunePol's items follow
    ''' POLARIZATION's order. freq is given in thousandths of the shown unit: 11479000 shows as
    ''' "11479.000".
    ''' </summary>
    Private Sub TuneDT(freq As Integer, pol As POLARIZATION, sr As Integer)
        f.tabsAnalyzer.SelectedTab = f.tabSetCh
        f.nTuneFreq.Value = freq : f.cTunePol.SelectedIndex = pol : f.nTuneSR.Value = sr
        f.btnSetCh.PerformClick()
    End Sub

    <Fact>
    Public Sub BSMode_LocksTheCarrierNearTheFrequency_NoCarrier_EmptyFrequency()
        ' The search frequency is given in the shown unit: 11040 V locks the carrier at 11038.000,
        ' 22000 KS/s.
        f.nSearchFreq.Value = 11040 : f.cSearchPol.SelectedIndex = POLARIZATION.POL_V
        f.btnLockBLScan.PerformClick()
        ' Waiting for btnLockBLScan to be enabled again relies on the button being disabled while
        ' the search runs; otherwise the wait would pass at once.
        WaitFor(Function() f.btnLockBLScan.Enabled)
        Assert.StartsWith("Locked in", f.lblLockTime.Text)
        Assert.Equal({"11038.000", "Vertical", "22000 KS/s"}, {f.txtBS_freq.Text, f.txtBS_pol.Text, f.txtBS_sr.Text})
        Assert.True(SD.TUNER.Lock)

        ' The same frequency on H has no carrier, so the shown frequency goes back to "-" and the
        ' tuner lock is dropped.
        f.cSearchPol.SelectedIndex = POLARIZATION.POL_H
        f.btnLockBLScan.PerformClick()
        WaitFor(Function() f.btnLockBLScan.Enabled)
        Assert.Equal("No carrier found.", f.lblLockTime.Text)
        Assert.Equal("-", f.txtBS_freq.Text)
        Assert.False(SD.TUNER.Lock)

        f.nSearchFreq.Value = 0
        f.btnLockBLScan.PerformClick()
        ' No WaitFor here: a zero frequency is refused within the click itself, before work_blscan
        ' starts.
        Assert.Equal("Enter the frequency to search.", f.lblLockTime.Text)
        Assert.False(f.work_blscan.IsBusy)
    End Sub

    ''' <summary>
    ''' The entered values are tuned as given. 11479 H with symbol rate 27500 locks and enables
    ''' btnMenu, while the same frequency with 22000 finds no lock, clears the shown frequency and
    ''' disables btnMenu.
    ''' </summary>
    <Fact>
    Public Sub DTMode_TunesTheEnteredTransponder_NoLock_EmptyFrequency()
        TuneDT(11479000, POLARIZATION.POL_H, 27500)
        Assert.StartsWith("Locked in", f.lblLockTimeDT.Text)
        Assert.Equal({"11479.000", "Horizontal", "8PSK"}, {f.txtBS_freq.Text, f.txtBS_pol.Text, f.txtBS_mod.Text})
        Assert.True(f.btnMenu.Enabled)

        TuneDT(11479000, POLARIZATION.POL_H, 22000)
        Assert.Equal("No lock.", f.lblLockTimeDT.Text)
        Assert.Equal("-", f.txtBS_freq.Text)
        Assert.False(f.btnMenu.Enabled)

        f.nTuneFreq.Value = 0
        f.btnSetCh.PerformClick()
        Assert.Equal("Enter the frequency to tune.", f.lblLockTimeDT.Text)
    End Sub

    <Fact>
    Public Sub SignalBars_ShowTheLock_NoSignalAfterASearchFindsNothing()
        TuneDT(11038000, POLARIZATION.POL_V, 22000)
        ' Uses And, so both bar values are read on every poll. Both must rise above zero once the
        ' lock is made.
        WaitFor(Function() f.pBarSNR.Value > 0 And f.pBarLevel.Value > 0)
        f.tabsAnalyzer.SelectedTab = f.tabBLScan
        f.nSearchFreq.Value = 11200 : f.cSearchPol.SelectedIndex = POLARIZATION.POL_H
        f.btnLockBLScan.PerformClick()
        WaitFor(Function() f.btnLockBLScan.Enabled)
        Assert.Equal("No carrier found.", f.lblLockTime.Text)
        ' The bars may be cleared after btnLockBLScan is enabled again, so pBarPresent is awaited
        ' before SNR, level and pre-BER are read, and those three must then be exactly zero.
        WaitFor(Function() f.pBarPresent.Value = 0)
        Assert.Equal({0.0, 0.0, 0.0}, {f.pBarSNR.Value, f.pBarLevel.Value, f.pBarPreBER.Value})
        ' DVB-S2 16APSK 2/3 needs 8.97 dB (EN 302 307), above 8PSK 3/4's 7.91.
        Assert.Equal("Very Poor", GetSNRMarginString(Margin(10, STD_TYPE.STD_DVBS2, MOD_TYPE.MOD_16APSK, VITERBIRATE_TYPE.VR_2_3, FRAME_TYPE.LONG_FRAME), True))
    End Sub

    <Fact>
    Public Sub MIS_ListsTheInputStreams_ChoosingOneFeedsItsStream()
        ShowTSAnalyzer = True
        TuneDT(11479000, POLARIZATION.POL_H, 27500)
        Assert.Equal({CByte(1), CByte(2)}, f.cMIS.Items.Cast(Of Byte))
        WaitFor(Function() f.tree_ts.Nodes.Count > 0 And Not f.work_tsa.IsBusy)
        Assert.Equal("EBS Test 2 (Stand-in Sat)", f.tree_ts.Nodes(0).Text)
        f.cMIS.SelectedIndex = 1
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted. The form's
        ' non-public handler is therefore invoked by reflection, acting as a user choosing index
        ' 1, which is stream 2.
        f.GetType().GetMethod("cMIS_SelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        Assert.True(SD.SIGNAL.IsMISSel)
        Threading.Thread.Sleep(200)
        ' After stream 2 is chosen, the rescan must list "EBS Test 1", so the listed service
        ' follows the chosen input stream.
        f.ReScanTSToolStripMenuItem.PerformClick()
        WaitFor(Function() f.tree_ts.Nodes.Count > 0 And Not f.work_tsa.IsBusy)
        Assert.Equal("EBS Test 1 (Stand-in Sat)", f.tree_ts.Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub TSAnalysis_ListsTheTunedServices_CopiesPatternAndVDRLine()
        ShowTSAnalyzer = True
        TuneDT(11038000, POLARIZATION.POL_V, 22000)
        WaitFor(Function() f.tree_ts.Nodes.Count > 0 And Not f.work_tsa.IsBusy)
        Dim n As Windows.Forms.TreeNode = f.tree_ts.Nodes(0)
        ' Each service node carries its dvb_service in Tag. Its SID and TID are checked against
        ' the VDR line below.
        Dim s As TSAnalyzer.mStructures.dvb_service = n.Tag
        Assert.StartsWith("SRV", n.Name)
        Assert.Equal("EBS Test 1 (Stand-in Sat)", n.Text)
        Assert.Equal("TSA ( 1 )", f.tTSAnalyzer.Text)

        ' The placeholders take the tuned transponder: {freq} in whole units without decimals,
        ' {pol} as the full word and {sr} as entered, giving "11038 Vertical 22000".
        CopyPattern_Sample = "{freq} {pol} {sr}"
        f.CopyToClipboardToolStripMenuItem1.PerformClick()
        Assert.Equal("11038 Vertical 22000", Windows.Forms.Clipboard.GetText())

        f.tree_ts.SelectedNode = n
        f.CopyWithVDRFormatToolStripMenuItem.PerformClick()
        ' The VDR copy needs a selected service node. The line starts with name;provider, then the
        ' whole-unit frequency and "v", and ends with the service's SID and TID, each followed by
        ' ":0".
        Assert.StartsWith("EBS Test 1;Stand-in Sat:11038:vS0:S", Windows.Forms.Clipboard.GetText())
        Assert.EndsWith(":" & s.SID & ":0:" & s.TID & ":0", Windows.Forms.Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub AddToFavorites_SavesTheDTModeTransponderWithoutLock()
        ' Conn is shared and may already be open from an earlier test, in which case that database
        ' is used.
        If Conn.State <> System.Data.ConnectionState.Open Then BD_Start(SD.PATH.WorkDir & "EBSpro.db")
        BD_Create("Fav")
        ' Ticks as ProfileID keeps this test's rows apart from any others in the table, so exactly
        ' one row is expected back.
        SD.PROFILE.ProfileID = DateTime.Now.Ticks : SD.PROFILE.SATID = "TEST"
        f.tabsAnalyzer.SelectedTab = f.tabSetCh
        f.nTuneFreq.Value = 12604000 : f.cTunePol.SelectedIndex = POLARIZATION.POL_H : f.nTuneSR.Value = 22000
        ' No tune happens before the add, so the row is saved straight from the set-channel
        ' fields.
        f.btnAddToFav.PerformClick()
        Dim data() As SEARCH_RESULT_PLUS = Nothing, cnt As Integer
        Assert.True(BD_LoadTransponders("Fav", SD.PROFILE.ProfileID, "TEST", 0, data, cnt))
        Assert.Equal(1, cnt)
        ' The frequency is stored as entered, while the symbol rate is scaled by 1000: 22000
        ' becomes 22000000.
        Assert.Equal({12604000UI, 22000000UI}, {data(0).Freq, data(0).SR})
    End Sub

    <Fact>
    Public Sub TSGrabber_RecordsTheLockedStreamIntoATsFile()
        TuneDT(12604000, POLARIZATION.POL_H, 22000)
        f.TSGrabberToolStripMenuItem.PerformClick()
        Assert.True(f.TSGrabberToolStripMenuItem.Checked)
        ' The menu item toggles recording. After at least 100 packets are counted, it is toggled
        ' off and the file is read.
        WaitFor(Function() TS.RecPackets >= 100)
        f.TSGrabberToolStripMenuItem.PerformClick()
        Assert.False(f.TSGrabberToolStripMenuItem.Checked)
        Dim rec As Byte() = File.ReadAllBytes(TS.RecFile)
        Assert.EndsWith(".ts", TS.RecFile)
        ' 188 is the TS packet size, so the file must hold whole packets, at least ten of them
        ' (1880 bytes). Its first byte must be the sync byte 0x47.
        Assert.True(rec.Length >= 1880 And rec.Length Mod 188 = 0)
        Assert.Equal(&H47, rec(0))
        ' Started again while recording (as PlayInter's file output is), the file starts afresh.
        TS.RecordFileFunc(True, TS.RecFile) : WaitFor(Function() TS.RecPackets >= 100)
        TS.RecordFileFunc(True, TS.RecFile) : Threading.Thread.Sleep(300)
        GC.Collect() : GC.WaitForPendingFinalizers()
        TS.RecordFileFunc(False, TS.RecFile, True)
        ' Passes only when the file holds no more than RecPackets whole packets. For example, 150
        ' counted packets allow at most 28200 bytes.
        Assert.True(New FileInfo(TS.RecFile).Length <= TS.RecPackets * 188)
    End Sub

    <Fact>
    Public Sub InternalPlayerStream_ReadsThePacketsInWrittenOrder_AndWaitsForMore()
        ' These two flags route WriteData's packets into vlc_ms, the stream the internal player
        ' reads. Byte 4 marks each packet so every read can be matched to its write.
        TS.DirectStreamFLAG = True : TS.stream_playing = True
        Dim pk(187) As Byte, got(187) As Byte
        pk(0) = &H47
        Try
            For i As Byte = 1 To 3
                pk(4) = i : TS.WriteData(pk, 188)
            Next
            For i As Byte = 1 To 3
                Assert.Equal(188, TS.vlc_ms.Read(got, 0, 188))
                Assert.Equal(i, got(4))
            Next
            ' With the buffer drained, a read on another thread must block: after 300 ms it is
            ' still not done. Writing packet 4 must then release it with 188 bytes; if the write
            ' never woke it, later.Result would wait forever.
            Dim later As Threading.Tasks.Task(Of Integer) = Threading.Tasks.Task.Run(Function() TS.vlc_ms.Read(got, 0, 188))
            Threading.Thread.Sleep(300)
            Assert.False(later.IsCompleted)
            pk(4) = 4 : TS.WriteData(pk, 188)
            Assert.Equal(188, later.Result)
            Assert.Equal(4, got(4))
        Finally
            TS.DirectStreamFLAG = False
        End Try
    End Sub

End Class
