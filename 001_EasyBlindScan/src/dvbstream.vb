Imports System.Net.Sockets
Imports System.Runtime.InteropServices ' Ctype need for call DLL for managed code and unmanaged code  as call to DLL

Public Class DVBStream
#Region "Stream streamvars"
    Public IsEnabled As Boolean = False
    Public UDPPort As Integer

    Public Filter8192 As Integer
    Private bTS(65424) As Byte  'buffer to read in data from file
    Private bTSlen As Integer = 0
    Private bTSr(9400) As Byte  'buffer to read in data from file
    Private bTSrlen As Integer = 0
    Public StreamSize As Long
    Public StreamSizeFile As Long

    Dim ObjLock1 As New Object
    ''' <summary>
    ''' Held in a field so the delegate stays reachable while the native filter calls it. A
    ''' collected delegate would leave the DLL calling freed code.
    ''' </summary>
    Dim dvbCallBackFunc As MainDLL.CallBackPID = AddressOf CBStream

    'Recording
    Private fileReader As System.IO.FileStream
    Public RecordFLAG As Boolean
    Public UDPStreamFLAG As Boolean
    Public CopyMemFLAG As Boolean
    Public StatsFLAG As Boolean
    Public RecFile As String
    Public RecPID As Integer
    Public RecPackets As Long

    Public int_se(8192) As Integer

    Public udpClient As New UdpClient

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
        Dim bTech() As Byte = New Byte(188) {}
        Marshal.Copy(ptr, bTech, 0, 188)
        Return True
    End Function

    Public Function RecordFileFunc(ByVal Record As Boolean, ByVal FilePath As String, Optional ByVal KeepFile As Boolean = False, Optional ByVal rpid As Integer = 8192) As Integer
        Try
            RecFile = FilePath ' Setup RecFile

            t_tot = 0 ' Puesto a 0 cuando detecta SDT en enviar TS

            LogMsg("Recording:" & Record & ", Path: " & RecFile)
            If Record Then ' not Stream then we record

                RecPID = rpid ' recording on this PID and not filtered since we need EPG PSIP info
                RecPackets = 0 ' Reset the number of packets record.

                If Not KeepFile Then ' Default to create a new file
                    fileReader = New System.IO.FileStream(RecFile, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1, True)
                Else ' We want  to keep the file, 
                    ' OpenOrCreate keeps existing content, and WriteTS seeks to the end, so new
                    ' packets are appended. Create above truncates.
                    fileReader = New System.IO.FileStream(RecFile, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1, True)
                End If

                RecordFLAG = Record ' Enable recording
                bTSrlen = 0
                Me.StartStream(Record)
            Else
                ' RecordFLAG is cleared before the file is closed, so the callback stops calling
                ' WriteTS. The 100 ms wait comes between the two.
                RecordFLAG = Record
                System.Threading.Thread.Sleep(100)
                fileReader.Close() ' Close the file linked to fileReader.
                ' Stopping without KeepFile deletes the recording.
                If Not KeepFile Then IO.File.Delete(RecFile)
            End If
        Catch ex As Exception
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
            LogMsg(Err.Number)
            ' Returns Err.Number on failure. Success leaves the default 0.
            Return Err.Number
        End Try
    End Function

    Public Sub UDPStremFunc(ByVal Stream As Boolean, ByVal UDPPort1 As Integer)
        LogMsg("Stream:" & Stream & ", UDP Port: " & UDPPort1)
        UDPPort = UDPPort1
        UDPStreamFLAG = Stream

        t_tot = 0

        ' Only the new client is used from here on. Connecting a UDP socket just fixes the default
        ' destination for Send.
        If udpClient.Client.Connected Then udpClient.Close()
        udpClient = New UdpClient()
        Dim endPoint As New System.Net.IPEndPoint(Net.IPAddress.Loopback, MainStream.UDPPort)
        udpClient.Connect(endPoint)
        If udpClient.Client.Connected Then
            Dim remoteEnd As System.Net.IPEndPoint = udpClient.Client.RemoteEndPoint
            If remoteEnd IsNot Nothing Then
                LogMsg("UDP:" & remoteEnd.Address.ToString & ":" & remoteEnd.Port)
            End If

        End If

        ' Passing False only clears the flag. The filter keeps running.
        If Stream Then
            Me.StartStream(Stream)
        End If
    End Sub


    Public Function StartStream(ByVal StartStream1 As Boolean) As Integer
        LogMsg(StartStream1)
        ' Every start or stop drops any partly filled send and record buffers.
        ReDim bTS(65424)
        ReDim bTSr(9400)
        bTSlen = 0
        bTSrlen = 0
        If StartStream1 Then ' EnableStream
            Dim lPID As Integer = 8192
            ' Removing first keeps a second filter from being installed on top of one that is
            ' still active.
            DelFilter(Filter8192) ' Stop just in case.  
            'Setup the filter to start recieving stream data
            If SetFilter(lPID, dvbCallBackFunc, 2, 1, Filter8192) Then ' Setup Stream  
                StreamSize = 0
                IsEnabled = True
                LogMsg("Successfull set Filter " & Filter8192 & " - " & lPID)
                SignalData.IsSetPIDFilter = True
                ' Returns 2 on success and 1 if the filter could not be set. The disable path
                ' returns 0.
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
                StreamSize = -1
                SignalData.IsSetPIDFilter = False
            Else
                LogMsg("DelFilter Failed: " & Filter8192, LogType.ERR)
                IsEnabled = False
            End If
        End If
    End Function

    Public Sub StopFilter(Optional ByVal StopFLAGs As Boolean = False)
        If StopFLAGs Then
            RecordFLAG = False
            UDPStreamFLAG = False
        End If
        If DelFilter(Filter8192) Then
            LogMsg("DelFilter OK: " & Filter8192)
            StreamSize = -1
        Else
            LogMsg("DelFilter Failed: " & Filter8192, LogType.ERR)
        End If
    End Sub

    'CallBack for whole stream
    Private Function CBStream(ByVal ptr As IntPtr, ByVal ptrSizeCmd As Integer) As Boolean
        Try
            Dim bTech() As Byte = New Byte(188) {}
            Dim t_pid As Integer
            IsEnabled = True
            If UDPStreamFLAG Then


                Marshal.Copy(ptr, bTech, 0, 188)
                Array.ConstrainedCopy(bTech, 0, bTS, bTSlen, 188)
                bTSlen += 188
                ' 65424 is 348 packets of 188 bytes, so a full buffer always ends on a packet
                ' boundary.
                If bTSlen >= 65424 Then
                    ' When recording too, the recording path adds the bytes, so counting here as
                    ' well would count them twice.
                    If Not RecordFLAG Then StreamSize += bTS.Length ' NOT RECORD, NO FILE WRITE
                    WriteNETTS(bTS)
                    bTSlen = 0
                End If


            End If

            If RecordFLAG Then
                Marshal.Copy(ptr, bTech, 0, 188)
                ' The PID is the 13 bits after the flag bits: the low 5 bits of byte 1 times 256,
                ' plus byte 2. For example, bytes &H40, &H11 give 17. The range is 0 to 8191.
                t_pid = (CInt(bTech(1)) And &H1F) * 256 + bTech(2)
                ' 8192 lies outside every real PID, so it means record every packet unfiltered.
                If RecPID = 8192 Then
                    RecPackets += 1
                    Array.ConstrainedCopy(bTech, 0, bTSr, bTSrlen, 188)
                    bTSrlen += 188
                    ' 9400 is 50 packets of 188 bytes.
                    If bTSrlen >= 9400 Then
                        StreamSize += bTSr.Length
                        WriteTS(RecFile, bTSr)
                        bTSrlen = 0
                    End If
                ElseIf t_pid = RecPID Then
                    RecPackets += 1
                    Array.ConstrainedCopy(bTech, 0, bTSr, bTSrlen, 188)
                    bTSrlen += 188
                    If bTSrlen >= 9400 Then
                        StreamSize += bTSr.Length
                        WriteTS(RecFile, bTSr)
                        bTSrlen = 0
                    End If
                End If
            End If 'Record

            ' GET SDT STATIC COPY MEM PTR

            If CopyMemFLAG = True Then
                Marshal.Copy(ptr, bTech, 0, 188)

                ' Si recibimos el PID correcto
                t_pid = (CInt(bTech(1)) And &H1F) * 256 + bTech(2)
                ' PID 17 carries the DVB SDT. A section that starts here is copied whole, header
                ' included, at offset 0. Later packets append only their 184 payload bytes after
                ' it.
                If t_pid = 17 Then

                    Dim Payload_unit_start_indicatior As Integer = (CInt(bTech(1)) And &H40) ' MPEG2 1 start

                    If Payload_unit_start_indicatior = 64 Then
                        Try
                            Array.ConstrainedCopy(bTech, 0, t_sdt, 0, 188)

                            ' A last byte of &HFF is stuffing, taken to mean the section ended
                            ' inside this packet, so it is decoded now.
                            If bTech(187) = 255 Then


                                Dim Spdt0 As DVBParser.DVBParser.SDT = Nothing

                                Spdt0 = sdtParser.Decode_SDT(t_sdt)

                                LogMsg("v1 ============= SDT Count: " & lSDTlen)

                                LogMsg("SDT Version: " & Spdt0.Version_Number)

                                For i As Integer = 0 To Spdt0.Services.Count - 1
                                    LogMsg("SDT> " & Spdt0.Services(i))
                                Next


                            End If


                            ' The next continuation is written right after this first 188-byte
                            ' packet.
                            lSDTlen = 188

                        Catch ex As Exception
                            LogMsg(ex.Message, LogType.ERR)
                            LogMsg(ex.StackTrace, LogType.ERR)
                        End Try
                    Else
                        Try
                            ' Each continuation lands at lSDTlen. Past the 20001 bytes of t_sdt
                            ' the copy throws, and the inner Catch logs it without stopping the
                            ' stream.
                            Array.ConstrainedCopy(bTech, 4, t_sdt, lSDTlen, 184)

                            If bTech(187) = 255 Then


                                Dim Spdt As DVBParser.DVBParser.SDT = Nothing

                                Spdt = sdtParser.Decode_SDT(t_sdt)

                                LogMsg("v2 ============= SDT Count: " & lSDTlen)

                                LogMsg("SDT Version: " & Spdt.Version_Number)

                                LogMsg("SDT Section Lenght: " & Spdt.Section_length)

                                For i As Integer = 0 To Spdt.Services.Count - 1
                                    LogMsg("SDT> " & Spdt.Services(i))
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

            If StatsFLAG Then
                Marshal.Copy(ptr, bTech, 0, 188)
                t_pid = (CInt(bTech(1)) And &H1F) * 256 + bTech(2)
                ' int_se has 8193 slots, enough for every 13-bit PID value.
                int_se(t_pid) += 1
            End If

            Return 2
        Catch ex As Exception
            ' Any failure stops the stream. StreamSize becomes -2, and after 2 seconds the filter
            ' is removed and the recording and UDP flags are cleared. Returning 2 converts to
            ' True.
            StreamSize = StreamSizeMsg.ErrorStream
            IsEnabled = False
            LogMsg(ex.Message, LogType.ERR)
            LogMsg(ex.StackTrace, LogType.ERR)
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
    ''' Writes bTSrlen bytes from p, not p.Length, so callers must call it before resetting bTSrlen.
    ''' </summary>
    Public Sub WriteTS(ByVal a As String, ByVal p() As Byte)
        Try
            fileReader.Seek(0, IO.SeekOrigin.End)
            fileReader.Write(p, 0, bTSrlen)
        Catch ex As IO.IOException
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
            If udpClient.Client.Connected Then udpClient.Send(p, UBound(p))
        Catch ex As IO.IOException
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
    Public Declare Auto Function SetRemoteControl Lib "\StreamReader.dll" (ByVal IR_Type As Integer, ByVal DevAddr As Integer, ByVal lpFunc As RCCallBack, ByRef lpFilter_num As Integer) As Boolean
    Public Delegate Function RCCallBack(ByVal rc_cmd As Integer, ByVal rc_len As Integer) As Boolean
    ''' <summary>
    ''' Same rule as the stream callback: this field keeps the delegate alive while the DLL holds
    ''' it.
    ''' </summary>
    Private cb_rc As New RCCallBack(AddressOf CBRc)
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
            Return 2
        End SyncLock
    End Function

    Private Function CBRc(ByVal rc_cmd As Integer, ByVal rc_len As Integer) As Boolean
        SyncLock ObjLock1
            Try
                Dim bTech() As Byte = New Byte(2) {}
                Marshal.Copy(rc_cmd, bTech, 0, 2)
                Debug.Print(bTech(0))
                Debug.Print(bTech(1))
                Debug.Print(bTech(2))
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

#Region "String Converts"
Public Class StringConverts
    Public Numero As String
    Public DeBase, tobase As Integer

    Function TextToBinary(ByVal Text As String, Optional ByVal Separator As String = " ") As String
        Dim builder As New System.Text.StringBuilder
        Dim bArray() As Byte
        Dim b As Byte
        Dim i As Integer

        ' UTF-16 gives two bytes per character, e.g. "A" gives "01000001 00000000 ". A separator
        ' follows every byte, including the last.
        bArray = System.Text.Encoding.Unicode.GetBytes(Text)
        For i = 0 To bArray.Length - 1
            b = bArray(i)
            builder.Append(Convert.ToString(b, 2).PadLeft(8, "0"))
            builder.Append(Separator)
        Next
        Return builder.ToString
    End Function

    Function BinaryToText(ByVal BinaryText As String) As String
        Dim bArray() As Byte
        Dim new_text As String
        Dim j As Integer
        new_text = System.Text.RegularExpressions.Regex.Replace(BinaryText, "[^01]", "")
        ' Digits short of a full byte are dropped, e.g. 10 digits give one byte.
        ReDim bArray(new_text.Length \ 8 - 1)
        For j = 0 To bArray.Length - 1
            bArray(j) = Convert.ToByte(new_text.Substring(j * 8, 8), 2)
        Next
        Return System.Text.Encoding.ASCII.GetString(bArray)
    End Function

    Function HexToDec(ByVal HexStr As String) As Double
        Dim i As Integer, ch As String, ex As Double, v As Double
        ex = 1 : v = 0
        For i = Len(HexStr) To 1 Step -1
            ch = Mid(HexStr, i, 1)
            If ch >= "0" And ch <= "9" Then
                v = v + Val(ch) * ex
            ElseIf ch >= "A" And ch <= "F" Then
                v = v + (Asc(ch) - Asc("A") + 10) * ex
            ElseIf ch >= "a" And ch <= "f" Then
                v = v + (Asc(ch) - Asc("a") + 10) * ex
            Else
                ' Any character outside 0-9, A-F and a-f makes the whole result 0, and an empty
                ' string also gives 0. Example: "1F" = 15 + 1*16 = 31.
                Return 0
            End If
            ex = ex * 16
        Next
        Return v
    End Function

    Function DecToHex(ByVal DecNum As Double) As String
        Dim ch As String
        Dim q As Integer
        DecToHex = ""
        While DecNum <> 0
            q = DecNum Mod 16
            If q <= 9 Then
                ch = Chr(Asc(CStr(q)))
                DecToHex = ch & DecToHex
            Else
                ch = Chr(Asc("A") + q - 10)
                DecToHex = ch & DecToHex
            End If
            DecNum = DecNum \ 16
        End While
        ' Zero input gives "0". For example, 255 gives "FF".
        If DecToHex = "" Then DecToHex = "0"
    End Function

    Function DecToBin(ByVal DecNum As Double) As String
        DecToBin = ""
        While DecNum <> 0
            If DecNum Mod 2 = 1 Then
                DecToBin = "1" & DecToBin
            Else
                DecToBin = "0" & DecToBin
            End If
            DecNum = DecNum \ 2
        End While
        ' Zero gives "0000". Other values have no leading zeros, e.g. 5 gives "101".
        If DecToBin = "" Then DecToBin = "0000"
    End Function

    Function BinToDec(ByVal BinStr As String) As Double
        Dim i As Integer, ex As Double, v As Double
        ex = 1 : v = 0
        For i = Len(BinStr) To 1 Step -1
            ' Any character other than "1" counts as 0, e.g. "101" gives 5.
            If Mid(BinStr, i, 1) = "1" Then v = v + ex
            ex = ex * 2
        Next
        BinToDec = v
    End Function

    Function HexToBin(ByVal HexStr As String) As String
        Dim i As Integer
        HexToBin = ""
        For i = 1 To Len(HexStr)
            HexToBin = HexToBin & DecToBin(HexToDec(Mid(HexStr, i, 1)))
        Next
    End Function

    Function BinToHex(ByVal BinStr As String) As String
        Dim i As Integer
        BinToHex = ""
        ' Groups of four are taken from the left, so the input length should be a multiple of 4.
        For i = 1 To Len(BinStr) Step 4
            BinToHex = BinToHex & DecToHex(BinToDec(Mid(BinStr, i, 4)))
        Next
    End Function

    Function Convertir(ByVal numToConvert As Object, ByVal DeBase As Integer, ByVal tobase As Integer)
        Select Case DeBase
            Case 2
                If Not Solo(Me.Numero, "01") Then
                    MessageBox.Show("Base 2 sólo puede contener 0 y 1")
                    Exit Function
                End If
            Case 10
                If Not Solo(Me.Numero, "0123456789") Then
                    MessageBox.Show("Base 10 sólo puede contener de '0' a '9'.")
                    Exit Function
                End If
            Case 16
                If Not Solo(Me.Numero, "0123456789ABCDEFabcdef") Then
                    MessageBox.Show("La Base 16 sólo puede contener  de '0' a '9' y de 'A' a 'F' o de 'a' a 'f'.")
                    Exit Function
                End If

        End Select


        ' Equal bases return the input unchanged. An unsupported base pair, or a failed check
        ' above, returns Nothing.
        If DeBase = tobase Then
            Convertir = numToConvert
        Else
            Select Case DeBase
                Case 2
                    Select Case tobase
                        Case 10
                            Convertir = BinToDec(numToConvert)
                        Case 16
                            Convertir = _
                            BinToHex(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

                Case 10
                    Select Case tobase
                        Case 2
                            Convertir = DecToBin(numToConvert)
                        Case 16
                            Convertir = DecToHex(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

                Case 16
                    Select Case tobase
                        Case 2
                            Convertir = HexToBin(numToConvert)
                        Case 10
                            Convertir = HexToDec(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

            End Select

        End If

    End Function

    ''' <summary>
    ''' An empty string passes. The comparison is case-sensitive, which is why the hex pattern lists
    ''' both cases.
    ''' </summary>
    Private Function Solo(ByVal s As String, ByVal pattern As String) As Boolean
        Dim r As Boolean = True
        Dim i As Integer
        For i = 1 To Len(s)
            If InStr(1, pattern, Mid(s, i, 1), CompareMethod.Binary) = 0 Then GoTo outnumvalido
        Next i
        GoTo inumvalido
outnumvalido:
        r = False
inumvalido:
        Return r
    End Function

End Class
#End Region
