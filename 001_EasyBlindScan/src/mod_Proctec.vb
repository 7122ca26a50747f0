''' <summary>
''' The licence check. Registered-only features open only after the registration server named by
''' SD.URLS.reg_server has confirmed the licence during this run; nothing else sets IsPro.
''' </summary>
Public Module mod_Proctec

    Public Enum Cul_Errors
        OK
        Cant_save
        Invalid_data_input
        No_Network_Adapter
        Malformed_data
        Invalid_user_or_password
        Not_found
        Unknown
        Crash
    End Enum

    Private confirmed As Boolean = False

    Public ReadOnly Property IsPro As Boolean
        Get
            Return confirmed
        End Get
    End Property

    ''' <summary>
    ''' True when no network is up: fBuy then only stores the mail and password, to be checked
    ''' with CUL once the machine is online. It never sets IsPro.
    ''' </summary>
    Public ReadOnly Property Offline_Reg As Boolean
        Get
            Return Not Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
        End Get
    End Property

    ''' <summary>
    ''' Checks a licence with the registration server: a POST of mail and pass through httpFunc.
    ''' Only a 200 answer whose body is "OK" confirms it; 401/403 refuse it, 404 is Not_found, and
    ''' no answer at all (or online False) is No_Network_Adapter. A confirmed licence's mail and
    ''' password are kept in the registry for fBuy.
    ''' </summary>
    Public Function CUL(ByVal mail As String, ByVal pass As String, ByVal online As Boolean) As Cul_Errors
        Try
            If mail Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(mail.Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$") OrElse String.IsNullOrEmpty(pass) Then
                Return Cul_Errors.Invalid_data_input
            End If
            If Not online Then Return Cul_Errors.No_Network_Adapter
            ' httpFunc leaves the status as it was passed (0) when no answer arrives.
            Dim status As Net.HttpStatusCode = 0
            Dim answer As String = httpFunc(SD.URLS.reg_server, New Dictionary(Of String, String) From {{"mail", mail.Trim}, {"pass", pass}}, Nothing, StatusCode:=status)
            Select Case status
                Case Net.HttpStatusCode.OK
                Case 0
                    Return Cul_Errors.No_Network_Adapter
                Case Net.HttpStatusCode.Unauthorized, Net.HttpStatusCode.Forbidden
                    Return Cul_Errors.Invalid_user_or_password
                Case Net.HttpStatusCode.NotFound
                    Return Cul_Errors.Not_found
                Case Else
                    Return Cul_Errors.Unknown
            End Select
            If answer.Trim <> "OK" Then Return Cul_Errors.Malformed_data
            confirmed = True
            SD.SECURITY.ID = mail.Trim
            SD.SECURITY.Password = pass
            If Not (regedit.save_reg("Mail", SD.SECURITY.ID) And regedit.save_reg("Pass", SD.SECURITY.Password)) Then Return Cul_Errors.Cant_save
            Return Cul_Errors.OK
        Catch ex As Exception
            D("CUL: " & ex.Message, DebugType.ShowError)
            Return Cul_Errors.Crash
        End Try
    End Function

End Module
