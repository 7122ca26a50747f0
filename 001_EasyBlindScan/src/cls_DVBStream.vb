' Takes the full transport stream from a native filter callback, cuts it into 188-byte packets and
' sends each packet that passes the PID filter to any of these outputs: a TS recording file, a UDP
' sender on the loopback address, the newest TCP client, a LiveMemoryStream that the libvlc player
' reads, a TS analyzer and per-PID counters. RecordFileFunc, UDPStreamFunc and TCPStreamFunc each
' set up their output and install the callback through StartStream when it is not running yet;
' StopFilter or StartStream(False) removes it. On the callback thread, Report copies the native
' buffer and holds lockThis while FilterPID realigns the bytes and hands whole packets to
' WriteData, where the public flags pick the outputs. FilterPID keeps a partial packet in payload
' between callbacks, so StartStream resets that state whenever a stream starts. LiveMemoryStream
' connects WriteData's direct-stream output to the player's reading thread.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class cls_DVBStream
    ''' <summary>
    ''' Output switches that WriteData reads for every packet passing the filter; several may be on
    ''' at once, and each adds one destination.
    ''' </summary>
    Public RecordFLAG As RecordingMode = RecordingMode.Off
    Public UDPStreamFLAG As Boolean
    Public TCPStreamFLAG As Boolean
    Public CopyMemFLAG As Boolean
    Public StatsFLAG As Boolean
    Public TSAnalyzerFLAG As Boolean
    ''' <summary>
    ''' Set by WriteData when TSA.SetData returns an error, which also turns TSAnalyzerFLAG off;
    ''' each packet the analyzer accepts clears it again.
    ''' </summary>
    Public TSAnalyzerDoneFLAG As Boolean
    Public DirectStreamFLAG As Boolean

    ''' <summary>
    ''' Shared by UDP and TCP: whichever start ran last stores its port here, and ListenForClients
    ''' reads it when its thread begins.
    ''' </summary>
    Public Network_Port As Integer
    Public TCP_port_set As Integer
    Public UDP_port_set As Integer


    ''' <summary>
    ''' Value passed to SetFilter and DelFilter for the full-stream filter; StartStream deletes it
    ''' before setting a new one.
    ''' </summary>
    Public Filter8192 As UInteger
    Dim PData(65424) As Byte
    Dim PKCount As Integer = 0
    ''' <summary>
    ''' Recording batch of ten 188-byte packets (1880 bytes used). WriteData writes it when WKCount
    ''' reaches 1880, and the close after a stop writes whatever part is filled.
    ''' </summary>
    Dim WData(1880) As Byte
    Dim WKCount As Integer = 0

    ''' <summary>
    ''' Bytes of packets that passed the filter since the last successful filter start. StopFilter
    ''' and a failing callback store the negative StreamSizeMsg codes here, so readers must check
    ''' for -1 and -2 before treating it as a size.
    ''' </summary>
    Public StreamSize As Long
    Public StreamSizeFile As Long
    Dim objLockPID As New Object
    Dim wFile As FileStream

    Public RecFile As String
    ''' <summary>
    ''' Counted per packet before batching, so up to nine counted packets may still sit in WData and
    ''' not yet be in the file.
    ''' </summary>
    Public RecPackets As Long
    Dim RecordCloseFileFLAG As Boolean

    ''' <summary>
    ''' Indexed by the 13-bit PID, so WriteData needs 8192 entries here; while it is Nothing, no
    ''' counting happens even with StatsFLAG set.
    ''' </summary>
    Public MyPIDS_Stats() As mod_VARS.PID_STATS_STRC

    Dim sync_stream As New Object

    ''' <summary>
    ''' Decides for each packet whether it reaches any output; the first successful StartStream
    ''' starts its TH_BackgroundTSWork thread.
    ''' </summary>
    Public Filter As New cls_PIDFiltering

    Public Enum StreamSizeMsg
        Stopped = -1
        ErrorStream = -2
    End Enum

    Function RecordFileFunc(
                            ByVal Record As Boolean,
                            ByVal FilePath As String,
                            Optional ByVal KeepFile As Boolean = False,
                            Optional ByVal RecordMode As RecordingMode = RecordingMode.Normal) As Integer
        Dim DriveRetry As Integer
        Try
            cnt_pk = 0
            RecFile = FilePath
            WaitCntPkt = 0L


            D("Recording:" & Record & ", Path: " & RecFile & ", keepFile: " & KeepFile & ", RecordMode: " & RecordMode)
            ' Only a stop arms the close; a start clears it, so a packet passing while the new
            ' file is opened (RecordFLAG still Off) cannot close that file.
            RecordCloseFileFLAG = Not Record

            If Record Then
                RecPackets = 0
                'See if the drive is network, and wait until it wakes up!
                If My.Computer.FileSystem.GetDriveInfo(Path.GetPathRoot(FilePath)).DriveType = DriveType.Network Then
                    Do While True
                        Try
                            Threading.Thread.Sleep(100)
                            DriveRetry += 1
                            My.Computer.FileSystem.GetDirectoryInfo(Path.GetPathRoot(FilePath)).GetDirectories()
                            D("Network drive woke up = OK!")
                            Exit Do
                        Catch ex1 As Exception
                            If DriveRetry = 10 Then
                                Exit Do
                            End If
                            D("Network drive woke up = Failed!")
                        End Try
                    Loop
                End If

                If KeepFile = False Then
                    ' Recording goes off before the old file is closed and the new one opened, so
                    ' WriteData's record branch has no file in the middle of a swap.
                    RecordFLAG = RecordingMode.Off
                    ' A start while recording closes the file in use first (under the callback's lock).
                    SyncLock lockThis
                        If wFile IsNot Nothing Then wFile.Close()
                    End SyncLock
                    D("Creating new TS File .... " & RecFile)
                    ' FileMode.Create truncates an existing file; the 9400-byte buffer holds
                    ' exactly five of WriteData's 1880-byte batches.
                    wFile = New FileStream(RecFile, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite, 9400, False)
                    wFile.Flush()
                Else
                    D("Creating or Open current TS File .... " & RecFile)
                    wFile = New FileStream(RecFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 9400, False)
                End If

                ' The mode is stored only after the file exists, and WKCount goes back to 0 so no
                ' packets left from an earlier session start the new file.
                RecordFLAG = RecordMode
                WKCount = 0
                ' One PID filter serves recording, UDP and TCP together, so it is installed only
                ' when no output has started it yet.
                If Not (SD.SIGNAL.IsPIDFilterWorking) Then
                    StartStream(Record)
                End If
            Else
                ' Recording goes off first, then a 100 ms pause comes before Close, giving a
                ' callback already inside WriteTS time to finish its write.
                RecordFLAG = RecordingMode.Off
                Threading.Thread.Sleep(100)
                wFile.Close()
                ' Without KeepFile a stop deletes what was recorded; callers must pass True to
                ' keep the capture.
                If KeepFile = False Then
                    File.Delete(RecFile)
                    D("TS file deleted! ... " & RecFile)
                End If
                D("Recording stopped.")
            End If
            ' 0 means success; a failure returns Err.Number of the caught exception after logging
            ' it.
            Return 0
        Catch Exception1 As Exception
            D(Exception1.Message, DebugType.ShowError)
            D(Exception1.StackTrace, DebugType.ShowError)
            D(Err.Number)
            Return Err.Number
        End Try
    End Function

    ''' <summary>
    ''' Replaced on every UDPStreamFunc call; WriteUDP sends through whichever instance is current.
    ''' </summary>
    Public udpClient As New UdpClient

    Sub UDPStreamFunc(ByVal Stream As Boolean, ByVal UDPPort1 As Integer, ByVal buffer_size As Integer)
        cnt_pk = 0

        D("Stream:" & Stream & ", UDP Port: " & UDPPort1)

        Network_Port = UDPPort1
        ' The UDP buffer is sized before UDPStreamFLAG changes, because WriteData copies into
        ' TSChunk_udp as soon as the flag is True.
        SetBufferSize(buffer_size, 1)
        UDPStreamFLAG = Stream
        WaitCntPkt = 0L

        If udpClient.Client.Connected Then
            udpClient.Close()
        End If

        udpClient = New UdpClient
        Dim IP As New IPEndPoint(IPAddress.Loopback, TS.Network_Port)
        UDP_port_set = Network_Port
        ' Connect on a UDP client only fixes the default destination for Send; nothing has to
        ' listen on the loopback port yet.
        udpClient.Connect(IP)


        If udpClient.Client.Connected Then
            Dim remoteEndPoint As IPEndPoint = udpClient.Client.RemoteEndPoint
            If Not remoteEndPoint Is Nothing Then
                D("UDP:" & remoteEndPoint.Address.ToString() & ":" & remoteEndPoint.Port)
            End If
        End If

        ' When the filter is already running for another output, it is neither restarted nor
        ' stopped here.
        If Not (SD.SIGNAL.IsPIDFilterWorking) Then
            If Stream Then
                StartStream(Stream)
            Else
                UDP_port_set = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Becomes True only after HandleClientComm has sent the HTTP header; WriteTCP sends nothing
    ''' while it is False.
    ''' </summary>
    Private isTCPClientConnected As Boolean
    Private serverSocket As TcpListener
    Private current_tcp_port As Integer = 1
    Private client As TcpClient
    Private clientStream As NetworkStream

    Sub TCPStreamFunc(ByVal Stream As Boolean, ByVal TCPPort As Integer, ByVal buffer_size As Integer)
        D("TCPStreamFunc> Stream: " & Stream & ", port: " & TCPPort)

        cnt_pk = 0

        ' A port of 0 or less counts as a stop even when Stream is True.
        If TCPPort > 0 And Stream Then
            D("TCP Port set: " & Network_Port)

            SetBufferSize(buffer_size, 0)
            Network_Port = TCPPort
            TCP_port_set = TCPPort
            ' The TCP buffer position and chunk state are reset under lockThis, the lock Report
            ' holds, so a callback never sees a half-reset buffer.
            SyncLock lockThis
                buffer_pos_tcp = 0
                chunk_pos = 0
                chunk_len = 0
            End SyncLock
            If Not (SD.SIGNAL.IsPIDFilterWorking) Then
                StartStream(Stream)
            End If

            ' A new listener thread starts on every TCP start, whether or not the port changed.
            TCPstart_thread()
        Else
            isTCPClientConnected = False
            TCP_port_set = 0
            ' Stopping the listener makes a blocked AcceptTcpClient throw, which ends
            ' ListenForClients through its catch.
            If serverSocket IsNot Nothing Then serverSocket.Stop()
            current_tcp_port = 1
        End If

        ' The flag changes last, after the buffer, the filter and the listener thread are in
        ' place.
        TCPStreamFLAG = Stream
    End Sub

    Sub TCPstart_thread()
        D(" start!")
        Dim thread As New Threading.Thread(New Threading.ThreadStart(AddressOf ListenForClients)) With {.Priority = Threading.ThreadPriority.Lowest}
        thread.Start()
    End Sub

    Private Sub ListenForClients()
        Try
            ' current_tcp_port starts at 1, and a switch-off sets it back, so the first call
            ' after either creates the listener. Later calls reuse it unless the port changed; a
            ' new port stops the old listener, which ends its thread.
            If current_tcp_port <> Network_Port Then
                ' Get a TCP/IP socket.
                D("New TCP Port set! (New: " & Network_Port & ", old: " & current_tcp_port & ")", DebugType.ShowDate, 5)
                isTCPClientConnected = False
                If serverSocket IsNot Nothing Then serverSocket.Stop()
                serverSocket = New TcpListener(System.Net.IPAddress.Any, Network_Port)

                TCP_port_set = Network_Port
                serverSocket.Start()
                current_tcp_port = Network_Port
            End If

            ' AcceptTcpClient blocks until a connection arrives. Each connection gets its own
            ' thread, but the client field is overwritten and the previous client closed, so only
            ' the newest connection receives stream data. The loop ends only when the listener
            ' throws.
            Do While True
                Dim newClient As TcpClient = serverSocket.AcceptTcpClient() ' wait for new connection
                If client IsNot Nothing Then client.Close()
                client = newClient
                ' Client reads time out after 500 ms instead of blocking forever.
                client.ReceiveTimeout = 500

                Dim clientThread As New Threading.Thread(New Threading.ParameterizedThreadStart(AddressOf HandleClientComm)) With {.Priority = Threading.ThreadPriority.Lowest}
                clientThread.Start(client)

                Dim localEndPoint As IPEndPoint = client.Client.LocalEndPoint
                If Not localEndPoint Is Nothing Then
                    D("TCP connection: " & localEndPoint.Address.ToString() & ":" & localEndPoint.Port)
                Else
                    isTCPClientConnected = False
                End If
            Loop
        Catch Exception1 As Exception
            D("ListenForClients: " & Exception1.Message, DebugType.ShowError)
            D("ListenForClients: " & Exception1.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    Private Sub HandleClientComm(ByVal client As Object)
        Dim bytesRead As Integer
        Dim message As String

        Try
            D("New TCP Client detected!, connected: " & client.Connected)
            ' clientStream is a field, so the newest client's stream replaces the earlier one for
            ' WriteTCP and for WriteData's TCP error path.
            clientStream = client.GetStream()
            Dim request As Byte() = New Byte(4096 - 1) {}
            ' DataAvailable is checked before Read, so a client that sends no request still gets
            ' the header on the first pass.
            clientStream.ReadTimeout = 1100
            clientStream.WriteTimeout = 4000
            ' Stream.Read never returns a negative count, so this loop runs its body exactly once
            ' per connection.
            Do
                D("Loop ---------")

                Try
                    If clientStream.DataAvailable Then
                        bytesRead = 0
                        bytesRead = clientStream.Read(request, 0, 4096)
                        D("bytesRead = " & bytesRead, DebugType.ShowDate, 2)

                        message = Encoding.UTF8.GetString(request, 0, bytesRead)
                        D("Incoming msg: " & vbCrLf & message)
                    End If
                Catch ex As Exception
                    D("HanldeClientComm (try2): " & ex.Message, DebugType.ShowError)
                    D("HanldeClientComm (try2): " & ex.StackTrace, DebugType.ShowError)
                    isTCPClientConnected = False
                End Try

                If clientStream.CanWrite Then
                    Dim encoder As New ASCIIEncoding()
                    ' An HTTP/1.0 reply without Content-Length: the TS bytes that WriteTCP sends
                    ' next form a body that ends only when the connection closes.
                    Dim httpHeader As String = "HTTP/1.0 200 OK" & vbCrLf & "Content-type: application/octet-stream" & vbCrLf & "Cache-Control: no-cache" & vbCrLf & vbCrLf
                    Dim headerBytes As Byte() = encoder.GetBytes(httpHeader)
                    clientStream.Write(headerBytes, 0, headerBytes.Length)
                    D("Data sent to client: " & vbCrLf & httpHeader, , 2)
                End If
            Loop While bytesRead < 0

            D("Connected OK, data input: " & bytesRead & " bytes", , 2)
            ' WriteTCP only starts sending from here on, so stream data always follows the header.
            isTCPClientConnected = True
        Catch Exception1 As Exception
            isTCPClientConnected = False
            D("HanldeClientComm: " & Exception1.Message, DebugType.ShowError)
            D("HanldeClientComm: " & Exception1.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    ''' <summary>
    ''' Kept in a field, so the delegate handed to SetFilter stays reachable for as long as this
    ''' object lives.
    ''' </summary>
    Dim SetFilterCB As TSCallBackPID = AddressOf Report

    Dim WaitCntPkt As Long
    Dim gBuffer(1880) As Byte
    Dim myBuffer(188000) As Byte
    Dim myPktCnt As Integer
    Dim PktCnt As Integer
    Dim HandleNow As Boolean

    ''' <summary>
    ''' Resets the packet reassembly state, then sets (start True) or deletes (start False) the
    ''' full-stream filter. Returns True when that call succeeded and False when it failed; after a
    ''' caught exception it ends without Return and so also yields False.
    ''' </summary>
    Function StartStream(ByVal start As Boolean) As Boolean
        Try
            D(start)
            PKCount = 0
            ReDim WData(1880)
            WKCount = 0
            cnt_pk = 0
            ' -1 makes FilterPID look for a sync pair again; bytesWrite 188 with ts_ready False
            ' means no partial packet is carried into the new stream.
            sync_pos_start = -1
            ts_ready = False
            bytesWrite = 188

            If start Then
                ' The result of this delete is only logged, so a failed delete does not prevent
                ' the SetFilter that follows.
                D("DelFilter: " & DelFilter(Filter8192) & " (" & Filter8192 & ")")
                If (SetFilter(RO.FULL_TS_PID, SetFilterCB, 4, 2, Filter8192)) Then
                    StreamSize = 0
                    D("Successfull set Filter " & Filter8192 & " - " & RO.FULL_TS_PID)
                    SD.SIGNAL.IsSetPIDFilter = True
                    ' The filter's watcher sets SD.SIGNAL.IsPIDFilterWorking; it runs once for the program.
                    If (Filter.TH_BackgroundTSWork.ThreadState And Threading.ThreadState.Unstarted) <> 0 Then
                        Filter.TH_BackgroundTSWork.IsBackground = True
                        Filter.TH_BackgroundTSWork.Start()
                    End If
                    Return True
                End If
                D("Failed to set Filter", DebugType.ShowError)
                SD.SIGNAL.IsSetPIDFilter = False
                Return False
            End If

            ' A stop marks StreamSize as Stopped only when the delete succeeds; otherwise it keeps
            ' its last byte count.
            If (DelFilter(Filter8192)) Then
                D("DelFilter OK: " & Filter8192)
                StreamSize = StreamSizeMsg.Stopped
                SD.SIGNAL.IsSetPIDFilter = False
                Return True
            End If

            D("DelFilter Failed: " & Filter8192, DebugType.ShowError)
            Return False
        Catch Exception1 As Exception
            D("StartStream ERROR!!!")
        End Try
    End Function

    ''' <summary>
    ''' With StopFLAGs, the recording, UDP and TCP outputs go off before the filter is deleted. The
    ''' file, socket and listener stay as they are.
    ''' </summary>
    Sub StopFilter(Optional ByVal StopFLAGs As Boolean = False)
        If StopFLAGs Then
            RecordFLAG = RecordingMode.Off
            UDPStreamFLAG = False
            TCPStreamFLAG = False
        End If

        If (DelFilter(Filter8192)) Then
            D("DelFilter OK: " & Filter8192)
            StreamSize = StreamSizeMsg.Stopped
        Else
            D("DelFilter Failed: " & Filter8192, DebugType.ShowError)
        End If
        cnt_pk = 0
    End Sub

    Function BitToString(ByVal AnyByte As Integer) As String
        ' Eight binary digits, most significant first: 5 gives "00000101"; values outside 0–255
        ' make the Byte conversion throw.
        Return Convert.ToString(CType(AnyByte, Byte), 2).PadLeft(8, "0"c)
    End Function

    Public Const TS_Packet_Len As UInteger = 188

#Region "Stream buffer"

    Public set_buffer_size_tcp As UInteger = 65424
    Public set_buffer_size_udp As UInteger = 65424

    ''' <summary>
    ''' Must be a multiple of 188, because WriteData sends only when the position equals the size
    ''' exactly; the default 65424 is 348 × 188.
    ''' </summary>
    Private buffer_size_tcp As UInteger = 65424
    Private buffer_size_udp As UInteger = 65424
    ''' <summary>
    ''' Nothing until SetBufferSize runs; ReDim gives buffer_len + 1 bytes, and only the first
    ''' buffer_len are sent.
    ''' </summary>
    Private TSChunk_udp() As Byte
    Private TSChunk_tcp() As Byte
    Private buffer_pos_udp As UInteger = 0
    Private buffer_pos_tcp As UInteger = 0

    Private TSPacket(188) As Byte 'Stream 188 bytes
    Private chunk_pos As UInteger
    Private chunk_len As UInteger
    Dim lockThis As New Object

    ''' <summary>
    ''' proto 0 resizes the TCP buffer and 1 the UDP buffer; any other value only clears chunk_pos
    ''' and chunk_len. Holding lockThis keeps a resize from happening in the middle of a callback.
    ''' </summary>
    Public Sub SetBufferSize(ByVal buffer_len As UInteger, ByVal proto As Integer)
        SyncLock lockThis
            If proto = 0 Then
                buffer_pos_tcp = 0
                buffer_size_tcp = buffer_len
                ReDim TSChunk_tcp(buffer_len)
                D("New TCP buffer set: " & buffer_size_tcp)
            End If
            If proto = 1 Then
                buffer_pos_udp = 0
                buffer_size_udp = buffer_len
                ReDim TSChunk_udp(buffer_len)
                D("New UDP buffer set: " & buffer_size_udp)
            End If
            chunk_pos = 0
            chunk_len = 0
        End SyncLock
    End Sub

#End Region

    Dim sync_pos As Integer = 0
    Dim next_sync_byte_pos As Integer = 0
    Dim skipPackets As Integer = 0
    Public cnt_pk As Long = 0

    ''' <summary>
    ''' Walks Data from offset 0 in 188-byte steps and sends each packet through stats, the filter
    ''' and every active output. A Len below 188 still handles one packet, which FilterPID relies on
    ''' when it passes a completed payload with only the count of bytes just added.
    ''' </summary>
    Sub WriteData(ByVal Data() As Byte, ByVal Len As Integer)
        Dim totalLen As UInteger
        Try
            totalLen = Len
            chunk_pos = 0
            ' If fewer than 188 bytes of the array remain at chunk_pos, the copy throws and the
            ' outer catch ends the call, resetting both network buffer positions.
            Do While chunk_pos <= totalLen
                If chunk_pos = Len Then Exit Do
                Array.ConstrainedCopy(Data, chunk_pos, TSPacket, 0, TS_Packet_Len)
                ' fPIDs' per-PID packet and scrambled counts.
                Dim stats() As mod_VARS.PID_STATS_STRC = MyPIDS_Stats
                If StatsFLAG AndAlso stats IsNot Nothing Then
                    ' Example: bytes 1 and 2 equal to 0x41 and 0x00 give (0x41 And 0x1F) * 256 + 0
                    ' = PID 256; a non-zero value in the top two bits of byte 3, the scrambling
                    ' control, also counts the packet as encrypted.
                    Dim pid As Integer = (TSPacket(1) And &H1F) * 256 + TSPacket(2)
                    stats(pid).pkts += 1
                    If (TSPacket(3) And &HC0) <> 0 Then stats(pid).enc += 1
                End If

                If Filter.Work(TSPacket, TS_Packet_Len) Then
                    StreamSize += TS_Packet_Len
                    SD.SIGNAL.IsSyncTS = TSA.IsSyncTS(TSPacket)

                    If UDPStreamFLAG Then
                        Try
                            ' With 65424 bytes, the 348th packet fills the buffer and triggers the
                            ' send; the 349th finds the position at the size and starts again at
                            ' 0.
                            If buffer_pos_udp = buffer_size_udp Then
                                buffer_pos_udp = 0
                            End If
                            Buffer.BlockCopy(Data, chunk_pos, TSChunk_udp, buffer_pos_udp, TS_Packet_Len)
                            buffer_pos_udp += TS_Packet_Len

                            If buffer_pos_udp = buffer_size_udp Then
                                WriteUDP(TSChunk_udp, buffer_size_udp)
                            End If
                        Catch ex As Exception
                            D("UDP Stream crash: " & ex.Message, DebugType.ShowError)
                        End Try
                    End If

                    If TCPStreamFLAG Then
                        Try
                            If buffer_pos_tcp = buffer_size_tcp Then
                                buffer_pos_tcp = 0
                            End If
                            Buffer.BlockCopy(Data, chunk_pos, TSChunk_tcp, buffer_pos_tcp, TS_Packet_Len)
                            buffer_pos_tcp += TS_Packet_Len
                            If buffer_pos_tcp = buffer_size_tcp Then
                                WriteTCP(TSChunk_tcp, buffer_size_tcp)
                            End If
                        Catch ex As Exception
                            ' Any failure in the TCP branch drops the client; writes stay off
                            ' until a new connection gets through HandleClientComm.
                            isTCPClientConnected = False
                            buffer_pos_tcp = 0
                            clientStream.Close(2000)
                            client.Close()
                            D("TCP Stream crash: " & ex.Message & " " & ex.StackTrace, DebugType.ShowError)
                        End Try
                    End If

                    If DirectStreamFLAG Then
                        Try
                            WriteStream(TSPacket, TS_Packet_Len)
                        Catch ex As Exception
                            buffer_pos_tcp = 0
                            D("VLC Direct Stream crash: " & ex.Message & " " & ex.StackTrace, DebugType.ShowError)
                        End Try
                    End If

                    If TSAnalyzerFLAG Then
                        ' An analyzer error turns the analyzer off for the rest of the stream; it
                        ' stays off until other code sets TSAnalyzerFLAG again.
                        If TSA.SetData(TSPacket, False) = TSAnalyzer.mStructures.tsa_status.Error Then
                            TSAnalyzerFLAG = False
                            TSAnalyzerDoneFLAG = True
                        Else
                            TSAnalyzerDoneFLAG = False
                        End If
                    End If

                    If RecordFLAG Then
                        RecPackets += 1
                        Buffer.BlockCopy(TSPacket, 0, WData, WKCount, TS_Packet_Len)
                        WKCount += 188
                        ' WKCount steps 0, 188, … 1880, so the file gets ten packets per write.
                        If WKCount = 1880 Then
                            WriteTS(WData, WKCount)
                            WKCount = 0
                        End If
                    Else
                        ' Only a stop (RecordFileFunc with Record False) sets RecordCloseFileFLAG.
                        ' Once recording is off, the first packet that passes the filter closes the
                        ' file, and clearing the flag keeps this from happening twice.
                        If RecordCloseFileFLAG Then
                            Try
                                RecordCloseFileFLAG = False
                                wFile.Write(WData, 0, WKCount)
                                wFile.Flush()
                                wFile.Close()
                                D("wFile Flush & Dispose OK")
                            Catch ex As Exception
                                D("wFile Flush & Dispose FAILED")
                            End Try
                        End If

                    End If
                End If
                chunk_pos += TS_Packet_Len
            Loop

        Catch ex As Exception
            D("WriteData() Packet-Len: " & Len & ", chunk_pos: " & chunk_pos & ", current pos/buffer_size_tcp: " & buffer_pos_tcp & "/" & buffer_size_tcp & ", current pos/buffer_size_udp: " & buffer_pos_udp & "/" & buffer_size_udp, DebugType.ShowError)
            D("WriteData: " & ex.Message, DebugType.ShowError)
            D("WriteData: " & ex.StackTrace, DebugType.ShowError)
            buffer_pos_tcp = 0
            buffer_pos_udp = 0
        End Try
    End Sub

    ''' <summary>
    ''' 0x47 begins every TS packet; FilterPID treats two of them 188 bytes apart as proof of
    ''' alignment.
    ''' </summary>
    Public Const SYNC_BYTE As Byte = &H47
    Dim ts_packet(187) As Byte

    Dim avl As Integer
    Dim avl_last As Integer
    Dim IsSyncOK As Boolean = False
    Dim SyncInitPos As Integer = 0
    Dim bufIndex As Integer
    Dim pktIndex As Integer
    Dim pktLen As Integer
    Dim last_sync_pos As Integer
    Dim next_sync_pos As Integer = 0
    Dim write_ts_packet_size As Integer = 0
    Dim pk_cnt_tei As Long

    ''' <summary>
    ''' Holds the packet being assembled across callbacks.
    ''' </summary>
    Dim payload(188) As Byte
    Dim IsSync As Boolean = False
    Dim packet_size As Integer = 188

    Dim payload_complete As Boolean = True
    Dim bytes_complete As Integer = 0
    ''' <summary>
    ''' -1 means searching for sync, any value of 0 or more means aligned (the value is not reused
    ''' as an offset), and -2 marks raw mode.
    ''' </summary>
    Public sync_pos_start As Integer = -1
    ''' <summary>
    ''' While ts_ready is False, bytesWrite is how many bytes of a partial packet sit at the start
    ''' of payload.
    ''' </summary>
    Dim bytesWrite As Integer = 188
    Dim bytesWritePos As Integer = 0
    Public ts_ready As Boolean

    ''' <summary>
    ''' Realigns packets by looking for sync bytes 188 apart and carries a partial packet to the
    ''' next call in payload, tracked through bytes_complete and payload_complete.
    ''' </summary>
    Private Sub FilterPID_ORIGINAL(ByVal Data() As Byte, ByVal len As Integer)
        Try
            Dim i As Integer
            For i = 0 To len
                If (Data(i) = SYNC_BYTE And len = 188) Then
                    WriteData(Data, len)
                    i = i + 188
                Else
                    If (i + 188 <= len) Then
                        If (Data(i) = SYNC_BYTE And Data(i + 188) = SYNC_BYTE) Then
                            Buffer.BlockCopy(Data, i, payload, 0, 188)
                            WriteData(payload, 188)
                            i = i + 187
                            Continue For
                        End If
                    Else
                        If (Data(i) = SYNC_BYTE) Then
                            bytes_complete = len - i
                            Buffer.BlockCopy(Data, i, payload, 0, bytes_complete)
                            payload_complete = False
                            i = i + bytes_complete
                            Continue For
                        End If
                    End If
                    If Not payload_complete Then
                        Buffer.BlockCopy(Data, i, payload, bytes_complete, 188 - bytes_complete)
                        payload_complete = True
                        WriteData(payload, 188)
                        i = i + (188 - bytes_complete - 1)
                    End If
                End If
            Next
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError)
        End Try
    End Sub

    ''' <summary>
    ''' Realigns the callback data on 188-byte packets. Example: len 1000 with sync at 0 gives
    ''' packets at 0, 188, 376, 564 and 752; at 940 only 60 bytes remain, so they go to the start of
    ''' payload. The next call copies 128 bytes to fill payload(60..187), writes that packet and
    ''' carries on at offset 128.
    ''' </summary>
    Private Sub FilterPID(ByVal Data() As Byte, ByVal len As Integer)
        Try
            ' In raw mode the buffer goes straight to WriteData. sync_pos_start -2 is neither -1
            ' nor 0 or more, so after raw mode ends this method passes nothing on until
            ' StartStream sets -1 again.
            If (SD.SETTINGS.RawHandlingTS = True) Then
                WriteData(Data, len)
                sync_pos_start = -2
                Exit Sub
            End If

            ' A callback of exactly one packet is passed on without any sync check.
            If (len = 188) Then
                WriteData(Data, len)
                Exit Sub
            End If

            Dim i As Integer
            For i = 0 To len
                If (i + 188) < len Then
                    ' The search runs only while sync is lost; Data has len + 1 elements, and the
                    ' test (i + 188) < len keeps the second read inside it.
                    If (Data(i) = SYNC_BYTE And Data(i + 188) = SYNC_BYTE And sync_pos_start = -1) Then
                        sync_pos_start = i
                    End If
                End If
                If (sync_pos_start >= 0) Then
                    ' Finishes the partial packet from the last call by copying 188 − r bytes
                    ' after the r already held. Right after sync is found, bytesWrite is 188, so
                    ' this copies nothing.
                    If (ts_ready = False) Then
                        bytesWritePos = bytesWrite
                        bytesWrite = 188 - bytesWrite
                        Buffer.BlockCopy(Data, i, payload, bytesWritePos, bytesWrite)
                        ts_ready = True
                    Else
                        ' Fewer than 188 bytes left: they are kept in payload for the next call,
                        ' and setting i to len ends the loop.
                        If (i + 188 > len) Then
                            bytesWrite = len - i
                            bytesWritePos = 0
                            Buffer.BlockCopy(Data, i, payload, bytesWritePos, bytesWrite)
                            ts_ready = False
                            i = len
                            Continue For
                        Else
                            bytesWrite = 188
                            bytesWritePos = 0
                            Buffer.BlockCopy(Data, i, payload, bytesWritePos, bytesWrite)
                            ts_ready = True
                        End If
                    End If
                    ' A completed packet that does not begin with 0x47 drops sync, so the search
                    ' starts again on the following bytes.
                    If (payload(0) <> SYNC_BYTE) Then
                        sync_pos_start = -1
                    End If
                    If (ts_ready = True And sync_pos_start >= 0) Then
                        WriteData(payload, bytesWrite)
                    End If
                    ' Skips the bytes just used. With bytesWrite 0, right after sync is found, it
                    ' steps back one, so Next returns to the same i and the whole packet there is
                    ' copied.
                    i = i + (bytesWrite - 1)
                End If
            Next
        Catch ex As Exception
            D(ex.Message & ", " & ex.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    Function IsSyncValid(ByVal Data() As Byte, ByVal len As Integer) As Boolean

    End Function

    ''' <summary>
    ''' Called by the native filter with a pointer and a byte count. Holding lockThis for the whole
    ''' callback serializes it with SetBufferSize, TCPStreamFunc and the file close in
    ''' RecordFileFunc.
    ''' </summary>
    Private Sub Report(ByVal buf As IntPtr, ByVal len As Integer)
        Try
            SyncLock lockThis

                ' Data gets len + 1 elements, so FilterPID's loop, which runs up to index len,
                ' stays inside the array.
                Dim Data(len) As Byte
                System.Runtime.InteropServices.Marshal.Copy(buf, Data, 0, len)

                FilterPID(Data, len)

                SD.TS.TSPacket_LEN = len

            End SyncLock
        Catch ex As Exception
            StreamSize = StreamSizeMsg.ErrorStream
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
            ' After a failure the callback thread waits 2 s, then StopFilter(True) turns every
            ' output off and removes the filter; streaming resumes only after a new start.
            System.Threading.Thread.Sleep(2000)
            StopFilter(True)
        End Try
    End Sub

    Sub WriteUDP(ByVal Data() As Byte, ByVal len As Integer)
        Try
            ' No Connected test: Mono clears it after a "connection refused" from a player that had
            ' not bound its port yet, and the output must go on until it does.
            If UDPStreamFLAG Then
                udpClient.Send(Data, len)
            End If
        Catch ex As IOException
            D("WriteUDP: " & ex.Message, DebugType.ShowError)
            D("WriteUDP: " & ex.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    Private Sub WriteTCP(ByVal Data() As Byte, ByVal len As Integer)
        Try
            ' NetworkStream.Write reports socket failures as IOException, which passes this catch
            ' and reaches WriteData, where the client is closed.
            If TCPStreamFLAG And isTCPClientConnected AndAlso client.Client.Connected AndAlso clientStream.CanWrite Then
                clientStream.Write(Data, 0, len)
            End If
        Catch ex As System.Net.Sockets.SocketException
            isTCPClientConnected = False
            D("WriteTCP: " & ex.Message, DebugType.ShowError)
            D("WriteTCP: " & ex.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    Dim start_stream As Boolean = False
    Public stream_playing As Boolean = False

    ''' <summary>
    ''' Parameterless overload, separate from StartStream(start): it sets start_stream and plays
    ''' vlc_mp after wrapping fMain.vlc_memorystream in a new Media through StreamMediaInput.
    ''' </summary>
    Private Sub StartStream()
        D("New stream....")
        start_stream = True

        vlc_media = New LibVLCSharp.Shared.Media(vlc, New LibVLCSharp.Shared.StreamMediaInput(fMain.vlc_memorystream))
        vlc_mp.Play()
    End Sub

    Public vlc_ms As New LiveMemoryStream()

    ''' <summary>
    ''' The first packet starts playback of the player media (PlayInter's, over vlc_ms). Later
    ''' packets are only appended to the memory stream.
    ''' </summary>
    Private Sub WriteStream(ByVal Data() As Byte, ByVal len As Integer)
        ' The packet is written before the playing check, so the packet that starts playback is
        ' already in the stream when the player begins reading.
        vlc_ms.Write(Data, 0, len)

        ' stream_playing stays True after the first packet; only code that sets it back to False
        ' makes this branch start playback again.
        If stream_playing = False Then
            D("New stream")
            stream_playing = True
            vlc_mp.Play()

            vlc_mp.Play()

            Exit Sub
        End If


        D("Playing: " & len)
    End Sub

    Sub GetSpeed(ByVal p() As Byte)
        ' Adds the whole array length, not a packet count, to StreamSize.
        StreamSize += p.Length
    End Sub

    Sub WriteTS(ByVal p() As Byte, ByVal len As Integer)
        Try
            ' RecordFLAG is checked again at write time, so a batch reaching here after recording
            ' is switched off is dropped; an IOException is logged and recording goes on.
            If RecordFLAG Then
                wFile.Write(p, 0, len)
            End If
        Catch ex As IOException
            D(ex.Message, DebugType.ShowError)
            D(ex.StackTrace, DebugType.ShowError)
        End Try
    End Sub

    Private Function StrToByteArray(ByVal text As String) As Byte()
        Dim encoding As UTF8Encoding = New UTF8Encoding()
        Return encoding.GetBytes(text)
    End Function

    Private Function BytesToString(ByVal data() As Byte) As String
        Dim encoding As UTF8Encoding = New UTF8Encoding()
        Return encoding.GetString(data)
    End Function

End Class

''' <summary>
''' vlc_ms: WriteStream appends the packets, and the internal player (libvlc) reads them from its
''' own position in the order written. A read waits for more packets instead of ending; only when
''' none come for 3 s does it end the stream (returns 0), so a stop is never held up for long. It
''' has no length and no seeking, so libvlc takes it as a live stream.
''' </summary>
Public Class LiveMemoryStream
    Inherits Stream

    ''' <summary>
    ''' New bytes go in at data.Position, and Read copies them straight out of GetBuffer. Since
    ''' Position returns to 0 after a full read, the capacity stays at the largest backlog ever
    ''' held.
    ''' </summary>
    Private ReadOnly data As New MemoryStream()
    ''' <summary>
    ''' Offset of the next unread byte; it is always between 0 and data.Position.
    ''' </summary>
    Private readPos As Long

    Public Overrides ReadOnly Property CanRead As Boolean = True
    Public Overrides ReadOnly Property CanSeek As Boolean = False
    Public Overrides ReadOnly Property CanWrite As Boolean = True

    Public Overrides ReadOnly Property Length As Long
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Overrides Property Position As Long
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Long)
            Throw New NotSupportedException()
        End Set
    End Property

    ''' <summary>
    ''' Nothing to flush: Write puts bytes into data under the lock, where Read sees them at once.
    ''' </summary>
    Public Overrides Sub Flush()
    End Sub

    Public Overrides Function Seek(offset As Long, origin As SeekOrigin) As Long
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub SetLength(value As Long)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
        SyncLock data
            data.Write(buffer, offset, count)
            ' Wakes every reader blocked in Read so it can take the new bytes.
            Threading.Monitor.PulseAll(data)
        End SyncLock
    End Sub

    ''' <summary>
    ''' data.Position is where the next write goes. Once all is read, both start again at 0.
    ''' </summary>
    Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer
        SyncLock data
            Do While readPos = data.Position
                ' Monitor.Wait releases the lock while waiting, so Write can add data; 3 s with no
                ' write ends the read with 0.
                If Not Threading.Monitor.Wait(data, 3000) Then Return 0
            Loop
            ' Example: 1880 bytes written and a 1000-byte request give n = 1000; the next request
            ' gets the other 880, after which both positions return to 0.
            Dim n As Integer = CInt(Math.Min(count, data.Position - readPos))
            Array.Copy(data.GetBuffer(), readPos, buffer, offset, n)
            readPos += n
            If readPos = data.Position Then
                readPos = 0
                data.Position = 0
            End If
            Return n
        End SyncLock
    End Function
End Class
