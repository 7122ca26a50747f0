Public Class SettingsTests

    Private Shared ReadOnly SettingsDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings")

    ''' <summary>
    ''' Only builds a unique path; the file is not created here.
    ''' </summary>
    Private Shared Function TempIni() As String
        Return Path.Combine(Path.GetTempPath(), "ebs_" & Guid.NewGuid().ToString("N") & ".ini")
    End Function

    ''' <summary>
    ''' Binding port 0 makes the OS pick a free loopback port; the listener is stopped at once so
    ''' the caller can reuse the port or leave it empty, which makes connections to it fail.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    <Fact>
    Public Sub ShippedUrls_AllPointAtThisMachine_RegServerAtTheStandIn()
        Assert.True(LoadURLS(Path.Combine(SettingsDir, "URLs.ini")))
        Assert.StartsWith(RegServer.RegServer.DefaultPrefix, SD.URLS.reg_server)
        For Each f In GetType(URLS).GetFields()
            If f.Name <> "updater_id" Then Assert.Equal("127.0.0.1", New Uri(CStr(f.GetValue(SD.URLS))).Host)
        Next
    End Sub

    <Fact>
    Public Sub IniFile_RoundTripsThroughLoadURLS_MissingKeyAndFileKeepDefaults()
        Dim p As String = TempIni()
        Dim ini As New IniFile
        ' Loading a path that does not exist yet gives an empty INI that can still be filled and
        ' saved to that path.
        ini.Load(p)
        ' The "=" inside the value has to survive the save and reload.
        Assert.True(ini.SetKeyValue("URL", "reg_server", "http://127.0.0.1:1/a=b"))
        Assert.True(ini.SetKeyValue("sf", "SF_SERVER", "http://127.0.0.1:2/"))
        Assert.True(ini.Save())
        Try
            Assert.True(LoadURLS(p))
            Assert.Equal("http://127.0.0.1:1/a=b", SD.URLS.reg_server)
            Assert.Equal("http://127.0.0.1:2/", SD.URLS.sf_server)
            ' link_forum is missing from the file, so it comes back empty.
            Assert.Equal("", SD.URLS.link_forum)
            ' A missing file makes LoadURLS return False and keeps the values loaded before.
            Assert.False(LoadURLS(p & ".missing"))
            Assert.Equal("http://127.0.0.1:1/a=b", SD.URLS.reg_server)
        Finally
            File.Delete(p)
        End Try
    End Sub

    <Fact>
    Public Sub IniFile_SaveByName_KeyCase_RemoveSection_OneLineValues()
        Dim p As String = TempIni()
        File.WriteAllLines(p, {"; keep me", "[Player 1]", "CloseApp=0", "[Player]", "Port=7001"})
        Dim ini As New IniFile
        ini.Load(p)
        ' SavePlayer writes "CloseAPP", LoadPlayer reads "CloseApp".
        ini.SetKeyValue("Player 1", "CloseAPP", "1")
        ' A value containing a line break is refused.
        Assert.False(ini.SetKeyValue("General", "CopyPattern", "a" & vbCrLf & "b"))
        ' A bare file name is resolved against the loaded file's folder, so Save_Path becomes p &
        ' ".2" in the temp folder.
        Assert.True(ini.Save(Path.GetFileName(p) & ".2", Text.Encoding.ASCII))
        Dim saved As String = p & ".2"
        Try
            Assert.Equal(saved, ini.Save_Path)
            Dim back As New IniFile
            back.Load(saved)
            ' The value written under "CloseAPP" is read back under "CloseApp", so key lookup
            ' ignores case.
            Assert.Equal(1, CInt(back.GetKeyValue("Player 1", "CloseApp", 0)))
            Assert.Equal("; keep me", File.ReadAllLines(saved)(0))
            ' After removal the supplied default 7000 comes back, while "Player 1", whose name
            ' begins the same way, is untouched.
            back.RemoveSection("Player")
            Assert.Equal(7000, CInt(back.GetKeyValue("Player", "Port", 7000)))
            Assert.Equal("1", back.GetKeyValue("Player 1", "CloseApp"))
        Finally
            File.Delete(p)
            File.Delete(saved)
        End Try
    End Sub

    <Fact>
    Public Sub ShippedProfiles_ReadAsFMultiSatReadsThem()
        ' The trailing separator is needed because profile paths are built by plain concatenation
        ' below.
        SD.PATH.Profiles = Path.Combine(SettingsDir, "Profiles") & Path.DirectorySeparatorChar
        Dim expected As New Dictionary(Of String, String) From {{"Astra 19.2E", "19.2º E"}, {"Hotbird 13.0E", "13º E"}}
        For Each kv In expected
            Dim profini As New IniFile
            profini.Load(SD.PATH.Profiles & kv.Key & ".ini")
            Dim satpos As String = profini.GetKeyValue("LNB", "SatPos", "-")
            Assert.Equal(kv.Value, OrbitalToString(SatIDtoOrbitalPos(CInt(satpos))))
            ' item_0 is pipe-separated; only its first field is checked.
            Assert.Equal("DiSEqC 1.0", Split(profini.GetKeyValue("DiSEqC", "item_0", ""), "|")(0))
            Assert.True(CInt(profini.GetKeyValue("LNB", "StopRange", 0)) > CInt(profini.GetKeyValue("LNB", "StartRange", 0)))
        Next
        Dim missing As New IniFile
        missing.Load(SD.PATH.Profiles & "No such profile.ini")
        Assert.Equal("-", missing.GetKeyValue("LNB", "SatPos", "-"))
    End Sub

    <Fact>
    Public Sub SatFeeds_FeedsOnlyAsksForFeedsInTheRange_ACompactJsonArrayIsRead()
        Dim prefix As String = "http://127.0.0.1:" & FreePort() & "/", query As String = ""
        Dim server As New Net.HttpListener
        server.Prefixes.Add(prefix) : server.Start()
        ' Answers exactly two requests with a one-element JSON array, keeping the "s" query value
        ' of the last request. Stopping the listener in Finally ends a GetContext still waiting.
        Dim serve = Threading.Tasks.Task.Run(Sub()
                                                 For i As Integer = 1 To 2
                                                     Dim c = server.GetContext() : query = c.Request.QueryString("s")
                                                     Dim body As Byte() = Text.Encoding.UTF8.GetBytes("[{""a"":1}]")
                                                     c.Response.OutputStream.Write(body, 0, body.Length) : c.Response.Close()
                                                 Next
                                             End Sub)
        Try
            SD.URLS.sf_server = prefix
            SD.LNB.START_RANGE = 10700 : SD.LNB.STOP_RANGE = 12750
            GetSatFeedsList("0192", Nothing, 50, enumSatFeedsFilter.feeds_only)
            ' The range is set in MHz and sent in kHz: 10700 becomes 10700000. feeds_only adds
            ' btype=2.
            Assert.Equal("[btype=2 AND freq >= 10700000 AND freq <= 12750000]", query)
            Dim arr As Newtonsoft.Json.Linq.JArray = Nothing
            ' The second request reads the compact array straight from the listener.
            Assert.True(GetHTTP_JSON(prefix, Nothing, Nothing, arr))
            Assert.Equal(1, arr.Count)
        Finally
            server.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub GetStrPart_ReturnsTheTextBetweenTheDelimiters()
        Assert.Equal("b", GetStrPart("a(b)c", "(", ")"))
    End Sub

    <Fact>
    Public Sub Cul_RejectsMalformedInput_AndNoServerIsNoNetwork()
        ' Nothing listens on this port.
        SD.URLS.reg_server = "http://127.0.0.1:" & FreePort() & "/register"
        ' A malformed address or an empty password gives Invalid_data_input; valid input reaches
        ' the network step, where the empty port gives No_Network_Adapter.
        Assert.Equal(Cul_Errors.Invalid_data_input, CUL("not-a-mail", "secret", True))
        Assert.Equal(Cul_Errors.Invalid_data_input, CUL("user@example.com", "", True))
        Assert.Equal(Cul_Errors.No_Network_Adapter, CUL("user@example.com", "secret", True))
        Assert.False(IsPro)
    End Sub

    <Fact>
    Public Sub Cul_RefusedByTheStandInServer_IsProStaysFalse()
        Dim prefix As String = "http://127.0.0.1:" & FreePort() & "/"
        Dim server = RegServer.RegServer.Start(prefix)
        Try
            SD.URLS.reg_server = prefix & "register"
            Assert.Equal(Cul_Errors.Invalid_user_or_password, CUL("user@example.com", "secret", True))
            Assert.False(IsPro)
        Finally
            server.Stop()
        End Try
    End Sub

End Class
