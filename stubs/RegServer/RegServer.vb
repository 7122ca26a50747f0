' STAND-IN for the EBSpro registration server (SD.URLS.reg_server), which cannot be had here.
' It listens on 127.0.0.1 and refuses every licence: each request gets 403 Forbidden, which
' mod_Proctec.CUL maps to Invalid_user_or_password. It never confirms anything.
Public Module RegServer

    ''' <summary>
    ''' The address reg_server names in Settings\URLs.ini.
    ''' </summary>
    Public Const DefaultPrefix As String = "http://127.0.0.1:18080/"

    Sub Main(ByVal args As String())
        Start(If(args.Length > 0, args(0), DefaultPrefix))
        Console.WriteLine("Registration stand-in refusing every licence on " & If(args.Length > 0, args(0), DefaultPrefix))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Starts answering on prefix (ending in "/") in a background thread; Stop() the result to end.
    ''' </summary>
    Public Function Start(ByVal prefix As String) As Net.HttpListener
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim t As New Threading.Thread(Sub() Serve(listener))
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal listener As Net.HttpListener)
        Dim refusal As Byte() = Text.Encoding.ASCII.GetBytes("REFUSED")
        While listener.IsListening
            Try
                Dim ctx As Net.HttpListenerContext = listener.GetContext()
                ctx.Response.StatusCode = 403
                ctx.Response.OutputStream.Write(refusal, 0, refusal.Length)
                ctx.Response.Close()
            Catch ex As Exception
                If Not listener.IsListening Then Exit While
            End Try
        End While
    End Sub

End Module
