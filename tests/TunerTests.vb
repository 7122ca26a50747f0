''' <summary>
''' Tuning through mod_DLL and the stand-in tuner (stubs/StreamReader, its default transponders.txt).
''' </summary>
Public Class TunerTests

    Private Shared Sub OpenTuner()
        ' LNB local oscillators and scan range are in kHz and MHz respectively; SmartTune is off
        ' so each SetChannelFunc call really tunes.
        SD.LNB.LOF1 = 9750000 : SD.LNB.LOF2 = 10600000 : SD.LNB.LOFSW = 11700000
        SD.LNB.START_RANGE = 10700 : SD.LNB.STOP_RANGE = 12750
        SD.SETTINGS.SmartTune = False
        Assert.True(StartDevice())
        Assert.Equal(SD.DEVICES(0).name, SD.DEVICE.name)
    End Sub

    ''' <summary>
    ''' Runs f while a timer on this thread closes the message box that IsValidFreq shows.
    ''' </summary>
    Private Shared Function ClosingMessageBoxes(Of T)(f As Func(Of T)) As T
        ' A Forms timer ticks on this thread, so Tick can only run while f is inside a modal loop
        ' that pumps messages. It is disposed when f returns.
        Using tm As New System.Windows.Forms.Timer With {.Interval = 300}
            AddHandler tm.Tick, Sub()
                                    For Each frm In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                        frm.Close()
                                    Next
                                End Sub
            tm.Start()
            Return f()
        End Using
    End Function

    <Fact>
    Public Sub BLScanFunc_FindsFirstTransponderOnThePolarisation_NothingInEmptyRange()
        OpenTuner()
        Dim res As SEARCH_RESULT_PLUS
        ' On horizontal the first transponder found from 10700000 is 11479000 at 27500000, and the
        ' tuner is left on it.
        Assert.True(BLScanFunc(10700000, 1000000, POLARIZATION.POL_H, 2000, res))
        Assert.Equal(11479000UI, res.Freq)
        Assert.Equal(27500000UI, res.SR)
        Assert.Equal(SD.DEVICE.name, res.Device)
        Assert.Equal(res.Freq, SD.MANUALTUNER.CurrentFreq)

        ' Nothing is found in this vertical range; res keeps the earlier result.
        Assert.False(BLScanFunc(11100000, 300000, POLARIZATION.POL_V, 2000, res))
        Assert.Equal(11479000UI, res.Freq)
    End Sub

    <Fact>
    Public Sub SetChannelFunc_NoDevice_Ok_AlreadySet_Failed_OutOfRange()
        Dim t As New SetChannelParams With {.SetFreq = 11038000, .SetPol = POLARIZATION.POL_V, .SetSR = 22000000}
        ' A new, empty ClsDevice stands for no opened device.
        SD.DEVICE = New ClsDevice
        Assert.Equal(enumTunerResult.NO_DEV, SetChannelFunc(t))

        OpenTuner()
        Assert.Equal(enumTunerResult.OK, SetChannelFunc(t))
        Assert.True(SD.TUNER.Lock)
        Assert.Equal(11038000UI, SD.TUNER.Freq)
        Assert.Equal(12.5, SD.TUNER.SNR)

        ' With SmartTune on, repeating the same parameters returns FREQ_ALREADY_SET.
        SD.SETTINGS.SmartTune = True
        Assert.Equal(enumTunerResult.FREQ_ALREADY_SET, SetChannelFunc(t))
        SD.SETTINGS.SmartTune = False

        ' The same transponder with a different symbol rate does not lock.
        t.SetSR = 27500000
        Assert.Equal(enumTunerResult.TUNER_FAILED, SetChannelFunc(t))

        ' 13000000 lies above STOP_RANGE, 12750 MHz or 12750000 kHz, so IsValidFreq rejects it and
        ' shows a message box.
        t.SetFreq = 13000000
        Assert.Equal(enumTunerResult.NO_VALID_FREQ, ClosingMessageBoxes(Function() SetChannelFunc(t)))
    End Sub

    <Fact>
    Public Sub StartStream_DeliversTheLockedTransponderIntoDVBStream()
        OpenTuner()
        Dim t As New SetChannelParams With {.SetFreq = 12604000, .SetPol = POLARIZATION.POL_H, .SetSR = 22000000}
        Assert.Equal(enumTunerResult.OK, SetChannelFunc(t))
        Assert.True(TS.StartStream(True))
        Try
            Threading.Thread.Sleep(1000)
            Assert.True(TS.StreamSize > 0)
            ' The packet length must be a whole number of 188-byte packets.
            Assert.True(SD.TS.TSPacket_LEN > 0 And SD.TS.TSPacket_LEN Mod 188 = 0)
        Finally
            Assert.True(TS.StartStream(False))
        End Try
    End Sub

    <Fact>
    Public Sub UDPStreamFunc_KeepsSendingUntilThePlayerBindsItsPort()
        OpenTuner()
        Dim t As New SetChannelParams With {.SetFreq = 12604000, .SetPol = POLARIZATION.POL_H, .SetSR = 22000000}
        Assert.Equal(enumTunerResult.OK, SetChannelFunc(t))
        Dim port As Integer
        ' Port 0 lets the OS pick a free port, which is released again so the stream is sent to an
        ' empty port.
        Using free As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
            port = CType(free.Client.LocalEndPoint, Net.IPEndPoint).Port
        End Using
        Assert.True(TS.StartStream(True))
        ' Each datagram holds eight packets, 1504 bytes.
        TS.UDPStreamFunc(True, port, 188 * 8)
        Try
            ' Nothing listens yet: the first datagrams are refused.
            Threading.Thread.Sleep(1000)
            ' Binding the port only now shows that sending went on after the refusals.
            Using player As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, port))
                player.Client.ReceiveTimeout = 3000
                Dim from As Net.IPEndPoint = Nothing
                Dim d() As Byte = player.Receive(from)
                Assert.Equal(188 * 8, d.Length)
                Assert.Equal(&H47, d(0))
            End Using
        Finally
            TS.UDPStreamFunc(False, port, 188 * 8)
            TS.StartStream(False)
        End Try
    End Sub

    <Fact>
    Public Sub Positioner_GotoXEncodesDegreesAndSixteenths_UsalsFollowsTheSatelliteAndSite()
        Dim cmd(4) As Byte
        Dim hex = Function() BitConverter.ToString(cmd)
        gotox_usals(10.75, cmd, False) : Assert.Equal("E0-31-6E-E0-AD", hex())
        gotox_usals_obvitro(10.75, cmd, False) : Assert.Equal("E0-31-6E-E0-AD", hex())
        gotox_usals_torbevan(-10.5, cmd, False) : Assert.Equal("E0-31-6E-00-A8", hex())
        gotox_usals_torbevan(30, cmd, False) : Assert.Equal("E0-31-6E-E1-E0", hex())

        ' 19.2E seen from 48.14N 11.58E: 8.47 degrees east, 8 * 16 + 6 (tenths 4)
        Assert.True(GetUSALSCmd(cmd, 0, True, 19.2, 48.14, 11.58)) : Assert.Equal("E0-31-6E-D0-86", hex())
        ' A latitude of 95 is out of range, so no command is built.
        Assert.False(GetUSALSCmd(cmd, 0, True, 19.2, 95, 11.58))
        Dim conv As New cls_StringConverts
        ' Text with a non-ASCII letter survives the conversion to binary and back.
        Assert.Equal("Año 19.2E", conv.BinaryToText(conv.TextToBinary("Año 19.2E")))
    End Sub

    <Fact>
    Public Sub TCPStreamFunc_NoClientYet_EveryPacketStillPassesTheOtherOutputs()
        Dim port As Integer
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start() : port = CType(free.LocalEndpoint, Net.IPEndPoint).Port : free.Stop()
        TS.Filter.Reset(cls_PIDFiltering.enumReset.ALL_AND_SET_FULLTS) ' the whole TS passes, as after a lock
        TS.TCPStreamFunc(True, port, 188 * 2) ' no client connects; the tuner feed is stopped so only these packets pass
        TS.StartStream(False)
        Try
            ' The upper bound 188 * 4 gives one more byte than the 752 passed to WriteData.
            Dim pk(188 * 4) As Byte
            For i As Integer = 0 To 3 : pk(i * 188) = &H47 : Next
            ' The counter is cleared so only these four packets are counted.
            TS.StreamSize = 0
            TS.WriteData(pk, 188 * 4)
            ' All 752 bytes are counted although no TCP client ever connected.
            Assert.Equal(188L * 4, TS.StreamSize)
        Finally
            TS.TCPStreamFunc(False, port, 188 * 2)
        End Try
    End Sub

End Class
