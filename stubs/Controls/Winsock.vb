' Stand-in for the third-party Winsock control (no registry serves it): only what fMain / fOptions
' need to listen on this machine, accept one client and send text to it. Events come on the thread that
' called Listen / Accept (the form's thread).
Namespace Global.WinsockControl

    Public Enum WinsockStates
        Closed
        Listening
        Connected
    End Enum

    Public Class Winsock
        Inherits Component

        ''' <summary>A client knocked on a listening Winsock; pass requestID to Accept (on this or another Winsock).</summary>
        Public Event ConnectionRequest(sender As Object, requestID As Integer)
        ''' <summary>Text received from the connected peer.</summary>
        Public Event DataArrival(sender As Object, data As String)

        Private Shared ReadOnly pending As New Dictionary(Of Integer, TcpClient)
        Private Shared nextID As Integer

        Private listener As TcpListener
        Private client As TcpClient

        Public ReadOnly Property State As WinsockStates = WinsockStates.Closed
        Public ReadOnly Property LocalPort As Integer

        ''' <summary>This machine's IP addresses, loopback last.</summary>
        Public ReadOnly Property LocalIP As String()
            Get
                Return (From nic In NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                        From a In nic.GetIPProperties().UnicastAddresses
                        Order By IPAddress.IsLoopback(a.Address)
                        Select ip = a.Address.ToString()).ToArray()
            End Get
        End Property

        ''' <summary>Listens on port on all of this machine's addresses.</summary>
        Public Sub Listen(port As Integer)
            Close()
            listener = New TcpListener(IPAddress.Any, port)
            listener.Start()
            _LocalPort = CType(listener.LocalEndpoint, IPEndPoint).Port
            _State = WinsockStates.Listening
            AcceptLoop(listener)
        End Sub

        Private Async Sub AcceptLoop(l As TcpListener)
            Do
                Dim c As TcpClient
                Try
                    c = Await l.AcceptTcpClientAsync()
                Catch ex As Exception
                    Return
                End Try
                Dim id As Integer
                SyncLock pending
                    nextID += 1
                    id = nextID
                    pending(id) = c
                End SyncLock
                RaiseEvent ConnectionRequest(Me, id)
            Loop
        End Sub

        ''' <summary>Takes over the requested connection; any connection this Winsock had is closed first.</summary>
        Public Sub Accept(requestID As Integer)
            Close()
            SyncLock pending
                client = pending(requestID)
                pending.Remove(requestID)
            End SyncLock
            _LocalPort = CType(client.Client.LocalEndPoint, IPEndPoint).Port
            _State = WinsockStates.Connected
            ReadLoop(client)
        End Sub

        Private Async Sub ReadLoop(c As TcpClient)
            Dim buffer(4095) As Byte
            Do
                Dim n As Integer
                Try
                    n = Await c.GetStream().ReadAsync(buffer, 0, buffer.Length)
                Catch ex As Exception
                    n = 0
                End Try
                If Not c Is client Then Return
                If n = 0 Then
                    Close()
                    Return
                End If
                RaiseEvent DataArrival(Me, Text.Encoding.UTF8.GetString(buffer, 0, n))
            Loop
        End Sub

        ''' <summary>Sends text (UTF-8) to the connected peer; does nothing when not connected.</summary>
        Public Sub Send(data As String)
            If _State <> WinsockStates.Connected Then Return
            Dim bytes = Text.Encoding.UTF8.GetBytes(data)
            client.GetStream().Write(bytes, 0, bytes.Length)
        End Sub

        Public Sub Close()
            If listener IsNot Nothing Then listener.Stop()
            If client IsNot Nothing Then client.Close()
            listener = Nothing
            client = Nothing
            _State = WinsockStates.Closed
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
