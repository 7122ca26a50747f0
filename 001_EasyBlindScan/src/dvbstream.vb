' Receives 188-byte transport stream packets from a native PID-filter callback and, depending on
' public flags, passes each one to a UDP sender, a recording file, an SDT section assembler and
' per-PID counters. StartStream installs or removes the filter with CBStream as its callback, and
' RecordFileFunc and UDPStremFunc set the flags, open the file or socket, then call StartStream.
' Packets are batched: 348 packets (65424 bytes) per UDP send and 50 packets (9400 bytes) per file
' write, with StreamSize adding up the bytes passed on. A second class registers a remote-control
' callback with a native library.
Imports System.Net.Sockets
Imports System.Runtime.InteropServices ' Ctype need for call DLL for managed code and unmanaged code  as call to DLL

Public Class DVBStream
#Region "Stream streamvars"
    Public IsEnabled As Boolean = False
    Public UDPPort As Integer

    Public Filter8192 As Integer
    ''' <summary>
    ''' Holds whole packets for one UDP send: 348 × 188 = 65424 bytes, and bTSlen is the number of
    ''' bytes filled so far.
    ''' </summary>
    Private bTS(65424) As Byte  'buffer to read in data from file
    Private bTSlen As Integer = 0
    ''' <summary>
    ''' Holds whole packets for one file write: 50 × 188 = 9400 bytes, and bTSrlen is the fill level
    ''' that WriteTS writes out.
    ''' </summary>
    Private bTSr(9400) As Byte  'buffer to read in data from file
    Private bTSrlen As Integer = 0
    ''' <summary>
    ''' Non-negative values are bytes forwarded; the negative StreamSizeMsg codes are stored here to
    ''' report a stopped or failed stream.
    ''' </summary>
    Public StreamSize As Long
    Public StreamSizeFile As Long

    Dim ObjLock1 As New Object
    ''' <summary>
    ''' Keeping the delegate in a field keeps it referenced while native code holds its pointer,
    ''' since the garbage collector does not track pointers handed to unmanaged code.
    ''' </summary>
    Dim dvbCallBackFunc As MainDLL.CallBackPID = AddressOf CBStream

    'Recording
    Private recFileStream As System.IO.FileStream
    Public RecordFLAG As Boolean
    Public UDPStreamFLAG As Boolean
    Public CopyMemFLAG As Boolean
    Public StatsFLAG As Boolean
    Public RecFile As String
    Public RecPID As Integer
    Public RecPackets As Long

    ''' <summary>
    ''' Packet counts indexed by the 13-bit PID (0 to 8191), filled only while StatsFLAG is set.
    ''' </summary>
    Public int_se(8192) As Integer

    Public udpClient As New UdpClient

    ''' <summary>
    ''' Reassembly buffer for PID 17 sections; lSDTlen is the next write offset in it.
    ''' </summary>
    Private t_sdt(20000) As Byte
    Private SDTbuf(1000) As Byte  'buffer tcp int

    Private lSDTlen As Long ' Asociamos la longitud SDT al total.
    Private sdtParser As New DVBParser.DVBParser
    Private read As Long = 0

    Private t_tot As Long

    Private remoteClient As TcpClient
#End Region

    Public Enum StreamSizeMsg
        Stopped = -1
        ErrorStream = -2
    End Enum


#Region "STREAM MANAGER"

    Private Function CBPID(ByVal ptr As Integer, ByVal ptrSizeCmd As Integer) As Boolean
        Dim packet() As Byte = New Byte(188) {}
        Marshal.Copy(ptr, packet, 0, 188)
        Return True
    End Function

    ''' <summary>
    ''' Starting opens the file and the stream; stopping clears the flag, flushes the partial batch,
    ''' closes the file and deletes it unless KeepFile is set. Returns 0 on success and Err.Number
    ''' after an exception.
    ''' </summary>
    Public Function RecordFileFunc(ByVal Record As Boolean, ByVal FilePath As String, Optional ByVal KeepFile As Boolean = False, Optional ByVal rpid As Integer = 8192) As Integer
        Try
            RecFile = FilePath ' Setup RecFile

            t_tot = 0 ' Puesto a 0 cuando detecta SDT en enviar TS

            LogMsg("Recording:" & Record & ", Path: " & RecFile)
            If Record Then ' not Stream then we record

                RecPID = rpid ' recording on this PID and not filtered since we need EPG PSIP info
                RecPackets = 0 ' Reset the number of packets record.

                If Not KeepFile Then ' Default to create a new file
                    ' A buffer size of 1 turns off FileStream's own buffering, so each 9400-byte
                    ' batch goes straight to the file.
                    recFileStream = New System.IO.FileStream(RecFile, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1, True)
                Else ' We want  to keep the file, 
                    ' OpenOrCreate keeps existing content, and WriteTS seeks to the end, so a kept
                    ' file is appended to.
                    recFileStream = New System.IO.FileStream(RecFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1, True)
                End If

                RecordFLAG = Record ' Enable recording
                bTSrlen = 0
                ' StartStream reallocates both buffers, so any packets left from an earlier
                ' session are dropped.
                Me.StartStream(Record)
            Else
                RecordFLAG = Record
                ' The short pause lets a callback already running finish before the last partial
                ' batch is written.
                System.Threading.Thread.Sleep(100)
                ' Writes only bTSrlen bytes; for example 7 pending packets write 1316 bytes.
                WriteTS(RecFile, bTSr)
                recFileStream.Close() ' Close the file linked to recFileStream.
                If Not KeepFile Then IO.File.Delete(RecFile)
            End If
        Catch ex As Exception
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
            LogMsg(Err.Number)
            Return Err.Number
        End Try
    End Function

    ''' <summary>
    ''' Replaces the UDP client on each call; turning streaming off only clears the flag and leaves
    ''' the filter running.
    ''' </summary>
    Public Sub UDPStremFunc(ByVal Stream As Boolean, ByVal UDPPort1 As Integer)
        LogMsg("Stream:" & Stream & ", UDP Port: " & UDPPort1)
        UDPPort = UDPPort1
        UDPStreamFLAG = Stream

        t_tot = 0

        If udpClient.Client.Connected Then udpClient.Close()
        udpClient = New UdpClient()
        ' The port is read from MainStream.UDPPort, so the value just assigned applies only when
        ' this instance is MainStream.
        Dim endPoint As New System.Net.IPEndPoint(Net.IPAddress.Loopback, MainStream.UDPPort)
        ' Connect on UDP only fixes the default destination with no handshake, so Connected is
        ' true once the endpoint is set.
        udpClient.Connect(endPoint)
        If udpClient.Client.Connected Then
            Dim remoteEnd As System.Net.IPEndPoint = udpClient.Client.RemoteEndPoint
            If remoteEnd IsNot Nothing Then
                LogMsg("UDP:" & remoteEnd.Address.ToString & ":" & remoteEnd.Port)
            End If

        End If

        If Stream Then
            Me.StartStream(Stream)
        End If
    End Sub


    ''' <summary>
    ''' Returns 2 when the filter is set, 1 when setting it fails, and 0 on the disable path.
    ''' </summary>
    Public Function StartStream(ByVal StartStream1 As Boolean) As Integer
        LogMsg(StartStream1)
        ReDim bTS(65424)
        ReDim bTSr(9400)
        bTSlen = 0
        bTSrlen = 0
        If StartStream1 Then ' EnableStream
            Dim lPID As Integer = 8192
            ' Removing any earlier filter first stops a repeated start from leaving a second
            ' filter in place.
            DelFilter(Filter8192) ' Stop just in case.  
            'Setup the filter to start recieving stream data
            If SetFilter(lPID, dvbCallBackFunc, 2, 1, Filter8192) Then ' Setup Stream  
                StreamSize = 0
                IsEnabled = True
                LogMsg("Successfull set Filter " & Filter8192 & " - " & lPID)
                SignalData.IsSetPIDFilter = True
                Return 2
            Else
                LogMsg("Failed to set Filter", LogType.ERR)
                SignalData.IsSetPIDFilter = False
                Return 1
            End If
        Else ' DisableStream
            If DelFilter(Filter8192) Then
                LogMsg("DelFilter OK: " & Filter8192)
                IsEnabled = False
                StreamSize = StreamSizeMsg.Stopped
                SignalData.IsSetPIDFilter = False
            Else
                LogMsg("DelFilter Failed: " & Filter8192, LogType.ERR)
                IsEnabled = False
            End If
        End If
    End Function

    ''' <summary>
    ''' With StopFLAGs the recording and UDP flags are cleared as well, so callbacks already queued
    ''' no longer write anywhere.
    ''' </summary>
    Public Sub StopFilter(Optional ByVal StopFLAGs As Boolean = False)
        If StopFLAGs Then
            RecordFLAG = False
            UDPStreamFLAG = False
        End If
        If DelFilter(Filter8192) Then
            LogMsg("DelFilter OK: " & Filter8192)
            StreamSize = StreamSizeMsg.Stopped
        Else
            LogMsg("DelFilter Failed: " & Filter8192, LogType.ERR)
        End If
    End Sub

    'CallBack for whole stream
    Private Function CBStream(ByVal ptr As IntPtr, ByVal ptrSizeCmd As Integer) As Boolean
        Try
            Dim packet() As Byte = New Byte(188) {}
            Dim t_pid As Integer
            ' IsEnabled is set again on every packet, so a running callback shows the stream as
            ' live.
            IsEnabled = True
            If UDPStreamFLAG Then


                Marshal.Copy(ptr, packet, 0, 188)
                Array.ConstrainedCopy(packet, 0, bTS, bTSlen, 188)
                bTSlen += 188
                ' Reached after exactly 348 packets, because the fill level grows in 188-byte
                ' steps.
                If bTSlen >= 65424 Then
                    ' While recording, bytes are counted in the recording path only, so they are
                    ' not counted twice.
                    If Not RecordFLAG Then StreamSize += bTSlen ' NOT RECORD, NO FILE WRITE
                    WriteNETTS(bTS)
                    bTSlen = 0
                End If


            End If

            If RecordFLAG Then
                Marshal.Copy(ptr, packet, 0, 188)
                ' The PID is the low 5 bits of byte 1 followed by byte 2; bytes &H41 &H00 give (1
                ' × 256) + 0 = 256.
                t_pid = (packet(1) And &H1F) * 256 + packet(2)
                ' RecPID 8192 records every packet; any other value records only packets with that
                ' PID.
                If RecPID = 8192 Then
                    RecPackets += 1
                    Array.ConstrainedCopy(packet, 0, bTSr, bTSrlen, 188)
                    bTSrlen += 188
                    ' Reached after 50 packets, giving 9400 bytes per write.
                    If bTSrlen >= 9400 Then
                        StreamSize += bTSrlen
                        WriteTS(RecFile, bTSr)
                        bTSrlen = 0
                    End If
                ElseIf t_pid = RecPID Then
                    RecPackets += 1
                    Array.ConstrainedCopy(packet, 0, bTSr, bTSrlen, 188)
                    bTSrlen += 188
                    If bTSrlen >= 9400 Then
                        StreamSize += bTSrlen
                        WriteTS(RecFile, bTSr)
                        bTSrlen = 0
                    End If
                End If
            End If 'Record

            ' GET SDT STATIC COPY MEM PTR

            If CopyMemFLAG = True Then
                Marshal.Copy(ptr, packet, 0, 188)

                ' Si recibimos el PID correcto
                t_pid = (packet(1) And &H1F) * 256 + packet(2)
                ' DVB carries the SDT on PID 17 (&H11).
                If t_pid = 17 Then

                    Dim Payload_unit_start_indicatior As Integer = (packet(1) And &H40) ' MPEG2 1 start

                    ' &H40 is the payload_unit_start_indicator; a set bit starts a new section,
                    ' stored with its 4-byte header at offset 0.
                    If Payload_unit_start_indicatior = 64 Then
                        Try
                            Array.ConstrainedCopy(packet, 0, t_sdt, 0, 188)

                            ' A &HFF stuffing byte in the last position is taken to mean the
                            ' section ended in this packet, so the buffer is decoded.
                            If packet(187) = 255 Then


                                Dim parsedSdt As DVBParser.DVBParser.SDT = Nothing

                                parsedSdt = sdtParser.Decode_SDT(t_sdt)

                                LogMsg("v1 ============= SDT Count: " & lSDTlen)

                                LogMsg("SDT Version: " & parsedSdt.Version_Number)

                                For i As Integer = 0 To parsedSdt.Services.Count - 1
                                    LogMsg("SDT> " & parsedSdt.Services(i))
                                Next


                            End If


                            ' Continuation payloads are appended after the first 188 bytes.
                            lSDTlen = 188

                        Catch ex As Exception
                            LogMsg(ex.Message, LogType.ERR)
                            LogMsg(ex.StackTrace, LogType.ERR)
                        End Try
                    Else
                        Try
                            ' Skips the 4-byte header; after a start packet and two continuation
                            ' packets the offset is 188 + 184 + 184 = 556.
                            Array.ConstrainedCopy(packet, 4, t_sdt, lSDTlen, 184)

                            ' If a copy would run past the 20001-byte buffer, ConstrainedCopy
                            ' throws and the error is logged; lSDTlen does not change, so later
                            ' continuations fail too until the next start packet.
                            If packet(187) = 255 Then


                                Dim parsedSdt As DVBParser.DVBParser.SDT = Nothing

                                parsedSdt = sdtParser.Decode_SDT(t_sdt)

                                LogMsg("v2 ============= SDT Count: " & lSDTlen)

                                LogMsg("SDT Version: " & parsedSdt.Version_Number)

                                LogMsg("SDT Section Lenght: " & parsedSdt.Section_length)

                                For i As Integer = 0 To parsedSdt.Services.Count - 1
                                    LogMsg("SDT> " & parsedSdt.Services(i))
                                Next


                            End If


                            lSDTlen += 184

                        Catch ex As Exception
                            LogMsg(ex.Message, LogType.ERR)
                            LogMsg(ex.StackTrace, LogType.ERR)
                        End Try

                    End If


                End If
            End If

            ' PIDs never exceed 8191, so the index always fits in int_se.
            If StatsFLAG Then
                Marshal.Copy(ptr, packet, 0, 188)
                t_pid = (packet(1) And &H1F) * 256 + packet(2)
                int_se(t_pid) += 1
            End If

            ' Always returns 2, including after an error.
            Return 2
        Catch ex As Exception
            StreamSize = StreamSizeMsg.ErrorStream
            IsEnabled = False
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
            ' After an error the callback waits two seconds, then stops the filter and clears both
            ' output flags.
            System.Threading.Thread.Sleep(2000)
            StopFilter(True)
            Return 2
        End Try
    End Function


#End Region

#Region "WORKERS"
    Public Sub GetSpeed(ByVal p() As Byte)
        StreamSize += p.Length

    End Sub

    ''' <summary>
    ''' Seeks to the end before each write and writes the current bTSrlen bytes, not the array
    ''' length. An IOException turns recording off so later callbacks stop writing.
    ''' </summary>
    Public Sub WriteTS(ByVal filePath As String, ByVal p() As Byte)
        Try
            recFileStream.Seek(0, IO.SeekOrigin.End)
            recFileStream.Write(p, 0, bTSrlen)
        Catch ex As IO.IOException
            RecordFLAG = False
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
        End Try
    End Sub

    Private Function StringToByteArray(ByVal str As String) As Byte()
        Dim enc As New System.Text.UTF8Encoding()
        Return enc.GetBytes(str)
    End Function

    Private Function ByteArrayToString(ByVal arr() As Byte) As String
        Dim enc As New System.Text.UTF8Encoding()
        Return enc.GetString(arr)
    End Function

    Public Sub WriteNETTS(ByVal p() As Byte)
        Try
            ' UBound of bTS is 65424, so exactly the 348 buffered packets are sent, and only while
            ' the socket is connected.
            If udpClient.Client.Connected Then udpClient.Send(p, UBound(p))
        Catch ex As SocketException
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
        End Try
    End Sub

    Public Sub IniciarServer()
        Dim stream As NetworkStream = remoteClient.GetStream()
    End Sub

#End Region

End Class

#Region "REMOTE CONTROL"
Public Class RemoteControl
    ''' <summary>
    ''' The native library fills lpFilter_num through ByRef and calls lpFunc for each remote-control
    ''' event.
    ''' </summary>
    Public Declare Auto Function SetRemoteControl Lib "\StreamReader.dll" (ByVal IR_Type As Integer, ByVal DevAddr As Integer, ByVal lpFunc As RCCallBack, ByRef lpFilter_num As Integer) As Boolean
    Public Delegate Function RCCallBack(ByVal rc_cmd As Integer, ByVal rc_len As Integer) As Boolean
    ''' <summary>
    ''' Kept in a field so the native side's callback pointer stays backed by a live delegate.
    ''' </summary>
    Private cb_rc As New RCCallBack(AddressOf CBRc)
    ''' <summary>
    ''' Stays -1 until SetRemoteControl writes a filter number into it.
    ''' </summary>
    Dim rc_Filter As Integer = -1

    Public Sub RCStart()
        SetupRC()
    End Sub

    Private Function SetupRC() As Integer

        SyncLock ObjLock1
            If SetRemoteControl(0, 65535, cb_rc, rc_Filter) Then
                LogMsg("SetRemoteControl() OK: " & rc_Filter)
            Else
                LogMsg("SetRemoteControl() Failed: " & rc_Filter, LogType.ERR)
            End If
            ' Returns 2 whether or not registration succeeded; only the log shows the result.
            Return 2
        End SyncLock
    End Function

    ''' <summary>
    ''' Takes rc_cmd as a native address and copies 2 bytes from it, so packet(2) always prints 0.
    ''' It takes the same lock as SetupRC, so a callback cannot run during registration.
    ''' </summary>
    Private Function CBRc(ByVal rc_cmd As Integer, ByVal rc_len As Integer) As Boolean
        SyncLock ObjLock1
            Try
                Dim packet() As Byte = New Byte(2) {}
                Marshal.Copy(rc_cmd, packet, 0, 2)
                Debug.Print(packet(0))
                Debug.Print(packet(1))
                Debug.Print(packet(2))
                Debug.Print("CMD: " & rc_cmd & ", LEN: " & rc_len)
            Catch ex As Exception
                Debug.Print(ex.Message)
                Debug.Print(ex.StackTrace)
                Return True
            End Try
        End SyncLock
        Return True
    End Function

End Class
#End Region

