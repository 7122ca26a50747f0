''' <summary>
''' The main window's start, blind scan and checks, through the shipped settings and the stand-in tuner.
''' </summary>
Public Class MainTests

    Private Shared Function Started() As fMain
        Dim f As New fMain
        f.Show()
        Return f
    End Function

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
            f.btnStartBS_Click(Nothing, EventArgs.Empty)
            WaitFor(Function() BLScanStatus = BLScanStates.ScanDone OrElse BLScanStatus = BLScanStates.Stopped)
            Assert.Equal(BLScanStates.ScanDone, CType(BLScanStatus, BLScanStates))
            Assert.False(BLScan_Busy)
            Dim listed = f.lstBLScan.Items.Cast(Of System.Windows.Forms.ListViewItem).Select(Function(i) CType(i.Tag, SEARCH_RESULT_PLUS).Freq)
            Assert.Equal({11479000UI, 12604000UI, 11038000UI}, listed)

            Dim scans() As ComboBoxItem = Nothing, saved() As SEARCH_RESULT_PLUS = Nothing, n As Integer
            Assert.True(BD_LoadReportsList(SD.PROFILE.ProfileID, "0192", scans, True))
            Assert.True(BD_LoadTransponders(TableName, SD.PROFILE.ProfileID, "0192", CLng(scans.Last.Value), saved, n))
            Assert.Equal(listed.OrderBy(Function(x) x), saved.Select(Function(s) s.Freq).OrderBy(Function(x) x))
        End Using
    End Sub

    <Fact>
    Public Sub CheckBasics_RefusesWithoutDeviceOrLock()
        Using f As New fMain
            Dim why As String = ""
            SD.DEVICE = New ClsDevice
            Assert.False(f.CheckBasics(why))
            Assert.Equal("No device started.", why)
            Assert.True(StartDevice())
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
            IniConfig.SetKeyValue("Player 1", "Arg", "-c ""echo $@ > " & args & """ player")
            IniConfig.SetKeyValue("Player 1", "CloseApp", "0")
            IniConfig.SetKeyValue("Keys", "0192|11479000|H", "1122334455667788")
            Try
                f.CWBISSManagementToolStripMenuItem.Checked = True
                f.PlayInter("Player 1", New SEARCH_RESULT_PLUS With {.SatID = "0192", .Freq = 11479000, .Pol = POLARIZATION.POL_H}, fMain.TuningEnabled.OFF_)
                WaitFor(Function() File.Exists(args) AndAlso New FileInfo(args).Length > 0)
                Assert.Equal("--ts-csa-ck=1122334455667788 --ts-csa2-ck=1122334455667788", File.ReadAllText(args).Trim())
            Finally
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
                For i As Integer = 1 To 20
                    Assert.False(EXEisRunning("ebs_no_such_player"))
                Next
            Finally
                churn.Kill()
            End Try
        End Using
    End Sub

End Class
