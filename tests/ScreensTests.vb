Imports System.Reflection
Imports System.Windows.Forms

Public Class ScreensTests
    ''' <summary>
    ''' Base directory of the test run; TempCopy copies fixtures from it, and some tests point
    ''' SD.PATH.Software at it.
    ''' </summary>
    Private Shared ReadOnly Here As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Creates a new folder in the temp path, named with a GUID in "N" format, and copies each
    ''' fixture into it by file name only, so "Settings\EBSpro.ini" lands as dir\EBSpro.ini. Tests
    ''' that save settings work on this copy and delete the folder at the end. File.Copy throws if a
    ''' fixture is absent, which fails the test before any form opens.
    ''' </summary>
    Private Shared Function TempCopy(ParamArray files() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ebs_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f In files
            File.Copy(Path.Combine(Here, f), Path.Combine(dir, Path.GetFileName(f)))
        Next
        Return dir
    End Function

    ''' <summary>
    ''' Calls a non-public instance event handler by name with a Nothing sender, so a test can fire
    ''' a handler that normally runs only on user input. A misspelt name makes GetMethod return
    ''' Nothing, and the Invoke then throws.
    ''' </summary>
    Private Shared Sub Handler(target As Object, name As String, e As EventArgs)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, e})
    End Sub

    <Fact>
    Public Sub Options_SaveWritesTheConfigurationIni_ANewScreenReadsItBack_CancelKeepsIt()
        ' Both INI files are loaded from the temp copies before the form is created, so the form
        ' opens with the fixture's values.
        Dim dir As String = TempCopy(Path.Combine("Settings", "EBSpro.ini"), "StreamReader.ini")
        IniConfig.Load(Path.Combine(dir, "EBSpro.ini"))
        IniStreamReader.Load(Path.Combine(dir, "StreamReader.ini"))
        SD.PATH.Software = Here
        Dim f As New fOptions
        f.Show()
        Assert.Equal(4D, f.nBSMinCW.Value)
        Assert.True(f.chkScanNIT.Checked)
        Assert.Equal(Drawing.Color.FromArgb(-16744448), f.btnColorNew.BackColor)
        f.nBSMinCW.Value = 7
        f.chkScanNIT.Checked = False
        f.txtCopyPattern.Text = "{freq}" & vbCrLf & "{pol}"
        f.chkFastTune.Checked = True
        f.cCountryList.Text = "Germany"
        f.cCityList.Text = "Munich"
        ' Save is expected to hide the form, copy the NIT choice into the shared TSA flags and
        ' MinCW into RO, and write the file.
        f.btnSave.PerformClick()
        Assert.False(f.Visible)
        Assert.False(mod_VARS.TSA.TSA_set_table_flags.NIT)
        Assert.Equal(7, RO.MinCW)

        Dim saved As New IniFile
        saved.Load(Path.Combine(dir, "EBSpro.ini"))
        Assert.Equal("7", saved.GetKeyValue("BlindScan", "MinCW"))
        ' The two-line pattern is stored on one line, with the break written as {crlf}; the second
        ' form turns it back into vbCrLf.
        Assert.Equal("{freq}{crlf}{pol}", saved.GetKeyValue("General", "CopyPattern"))
        ' The test types only Country and City; Lat and Long are filled in from the chosen city.
        Assert.Equal({"Germany", "Munich", "48.14", "11.58"}, {"Country", "City", "Lat", "Long"}.Select(Function(k) saved.GetKeyValue("USALS", k)))
        ' Snapshot of the saved file, used below to show that Cancel writes nothing.
        Dim text As String = File.ReadAllText(Path.Combine(dir, "EBSpro.ini"))

        ' A second, new instance can only know the values through the file, so this proves the
        ' round trip rather than state kept in f.
        Dim g As New fOptions
        g.Show()
        Assert.Equal(7D, g.nBSMinCW.Value)
        Assert.False(g.chkScanNIT.Checked)
        Assert.True(g.chkFastTune.Checked)
        Assert.Equal("{freq}" & vbCrLf & "{pol}", g.txtCopyPattern.Text)
        Assert.Equal({"Germany", "Munich", "48.14"}, {g.cCountryList.Text, g.cCityList.Text, g.nLat.Value.ToString(Globalization.CultureInfo.InvariantCulture)})
        g.nBSMinCW.Value = 9
        ' MinCW was changed before Cancel, yet the file must stay identical to the snapshot.
        g.btnCancel.PerformClick()
        Assert.False(g.Visible)
        Assert.Equal(text, File.ReadAllText(Path.Combine(dir, "EBSpro.ini")))
        f.Dispose()
        g.Dispose()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub MultiSat_ScansEachTickedProfileThroughTheMainBlindScan_MarksRowsDone()
        ' The default instance from My.Forms is the fMain that fMultiSat drives, so its profile
        ' box and scan list can be checked afterwards.
        Dim main As fMain = Global.EasyBlindScan.My.MyProject.Forms.fMain
        main.Show()
        Dim m As New fMultiSat
        m.Show()
        ' The worker's control work must reach the window's own thread (the check a debugger turns on).
        Control.CheckForIllegalCrossThreadCalls = True
        Dim rows = m.lstProfiles.Items.Cast(Of ListViewItem)().ToList()
        Assert.Equal({"Astra 19.2E", "Hotbird 13.0E"}, rows.Select(Function(r) r.SubItems(1).Text))
        rows.ForEach(Sub(r) r.Checked = True)
        m.btnSaveMultiSat.PerformClick()
        ' Each row is saved under item_N as "checked|name"; the second row is item_1.
        Assert.Equal("1|Hotbird 13.0E", IniConfig.GetKeyValue("MultiSat", "item_1"))
        ' The scan state is global and shared between tests, so it is set back to Idle before
        ' starting.
        BLScanStatus = BLScanStates.Idle
        m.btnStart.PerformClick()
        Dim clock As Stopwatch = Stopwatch.StartNew
        ' Pumps the message loop while the worker runs, because work it hands to the window's
        ' thread runs only when messages are processed. It gives up after 30 seconds, so a scan
        ' that hangs fails the assertion below instead of blocking the run.
        Do While m.work_BSControl.IsBusy AndAlso clock.ElapsedMilliseconds < 30000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.False(m.work_BSControl.IsBusy)
        ' Every row must show "Done." and 1, fMain must be left on the last profile, and its
        ' blind-scan list must hold 3 entries.
        Assert.All(rows, Sub(r) Assert.Equal({"Done.", "1"}, {r.SubItems(4).Text, r.SubItems(5).Text}))
        Assert.Equal("Hotbird 13.0E", main.cGlobalProfiles.Text)
        Assert.Equal(3, main.lstBLScan.Items.Count)
        ' Switched off again so the stricter check does not carry over to later tests in the same
        ' process.
        Control.CheckForIllegalCrossThreadCalls = False
        ' A ticked last entry leaves the profiles appended after it unticked.
        IniConfig.RemoveSection("MultiSat")
        IniConfig.SetKeyValue("MultiSat", "item_0", "1|Astra 19.2E", "")
        ' LoadSettings rebuilds the list from a section that holds only item_0.
        m.LoadSettings()
        Assert.Equal({True, False}, m.lstProfiles.Items.Cast(Of ListViewItem)().Select(Function(r) r.Checked))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub MultiSat_DragAndDrop_MovesTheRowWithAllItsCells()
        Global.EasyBlindScan.My.MyProject.Forms.fMain.Show()
        Dim m As New fMultiSat
        m.Show()
        Dim names = m.lstProfiles.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(1).Text).ToList()
        Dim target As Drawing.Rectangle = m.lstProfiles.Items(0).Bounds
        ' DragEventArgs carries screen coordinates, so a point 40 pixels into the first row,
        ' halfway down, is converted from client coordinates.
        Dim p As Drawing.Point = m.lstProfiles.PointToScreen(New Drawing.Point(target.X + 40, target.Y + target.Height \ 2))
        ' The payload is the second row's ListViewItem itself.
        Dim e As New DragEventArgs(New DataObject(m.lstProfiles.Items(1)), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move)
        ' OnDragDrop is protected on Control; calling it through reflection raises DragDrop as a
        ' real drop would, without the OS drag loop.
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m.lstProfiles, {e})
        Dim rows = m.lstProfiles.Items.Cast(Of ListViewItem)().ToList()
        ' The dragged second row now comes first.
        Assert.Equal({names(1), names(0)}, rows.Select(Function(r) r.SubItems(1).Text))
        ' Each row's cells are laid out in that row, so the moved row draws all of them.
        Assert.All(rows, Sub(r) Assert.Equal(r.Bounds.Y, r.SubItems(5).Bounds.Y))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub RawDataHandling_TheMenuAndTheOptionsShowAndSaveTheSameState()
        Dim dir As String = TempCopy(Path.Combine("Settings", "EBSpro.ini"), "StreamReader.ini")
        IniConfig.Load(Path.Combine(dir, "EBSpro.ini"))
        IniStreamReader.Load(Path.Combine(dir, "StreamReader.ini"))
        Dim main As fMain = Global.EasyBlindScan.My.MyProject.Forms.fMain
        ' Both default instances are used so that the menu item and the check box are linked to
        ' each other.
        Dim o As fOptions = Global.EasyBlindScan.My.MyProject.Forms.fOptions
        o.Show()
        ' Opening and cancelling once creates and loads the options form before the menu item is
        ' changed.
        o.btnCancel.PerformClick()
        main.RawDataHandlingToolStripMenuItem.Checked = True
        o.Show()
        Assert.True(o.chkRawDataHandlingTS.Checked)
        o.btnSave.PerformClick()
        Assert.True(main.RawDataHandlingToolStripMenuItem.Checked)
        Dim saved As New IniFile
        saved.Load(Path.Combine(dir, "EBSpro.ini"))
        Assert.Equal("True", saved.GetKeyValue("TSA", "RAW"))
        ' The options check box follows the menu item at once, without the form being reopened.
        main.RawDataHandlingToolStripMenuItem.Checked = False
        Assert.False(o.chkRawDataHandlingTS.Checked)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub DVBFilters_ListsTheFilteredPIDs_UntickingOneStopsItsFilter()
        ' Clears every PID filter, so the list shows only the two PIDs added below.
        TS.Filter.Reset(cls_PIDFiltering.enumReset.ALL)
        TS.Filter.Add_PID(256, "video")
        TS.Filter.Add_PID(257, "audio")
        Dim f As New fDVBFilters
        f.cShowFilters.SelectedIndex = cls_PIDFiltering.enum_FilterSelection.FILTERED
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the handler
        ' that fills the list is invoked directly.
        Handler(f, "cShowFilters_SelectionChangeCommitted", EventArgs.Empty)
        Dim rows = f.lstObjFilters.Items.Cast(Of ListViewItem)().ToList()
        Assert.Equal({"256", "257"}, rows.Select(Function(r) r.Text))
        Assert.Equal("audio", rows(1).SubItems(1).Text)
        Assert.True(rows.All(Function(r) r.Checked))
        ' Unticking a row changes that PID's filter entry straight away; the other PID stays
        ' filtered.
        rows(1).Checked = False
        Assert.False(TS.Filter.PIDFilter_List(257).Filter)
        Assert.True(TS.Filter.PIDFilter_List(256).Filter)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DevInfo_ListsTheStandInTunersCapabilitiesAndMAC()
        Assert.True(mod_DLL.StartDevice(0))
        SD.PATH.Software = Here & Path.DirectorySeparatorChar
        Dim log As String = Path.Combine(Here, "streamreader.log")
        ' The log names the opened device and exists only while the form is being shown.
        File.WriteAllText(log, "2024-05-01 10:00:00.000 Tuner filter: " & SD.DEVICE.name & vbCrLf)
        Dim f As New fDevInfo
        f.Show()
        File.AppendAllText(log, "2024-05-01 10:00:01.000 StopDVB" & vbCrLf)
        File.Delete(log)
        Dim rows = f.lstCaps.Items.Cast(Of ListViewItem)().ToList()
        ' Finds the first row whose text starts with the capability name followed by a space, so
        ' "BLScan" does not match "BLScan2", and tests for image index 1. First throws when no row
        ' matches, which fails the test.
        Dim green = Function(name As String) rows.First(Function(r) r.SubItems(1).Text.StartsWith(name & " ")).ImageIndex = 1
        For Each c In {"BLScan", "IQScan", "MISSEL", "SigInfo", "PLSSEL", "GetMac"}
            Assert.True(green(c), c)
        Next
        For Each c In {"BLScan2", "RFScan", "SigInfo2", "DiSEqC 1.0", "EEPROM"}
            Assert.False(green(c), c)
        Next
        ' Single demands exactly one row with image 1 whose text starts with "MAC".
        Assert.Equal("MAC address: 02-00-5E-10-00-01", rows.Single(Function(r) r.ImageIndex = 1 And r.SubItems(1).Text.StartsWith("MAC")).SubItems(1).Text)
        Assert.StartsWith(SD.DEVICE.name, f.lbl_devname.Text)
        f.Dispose()
    End Sub

End Class
