' Shared helpers for a Windows Forms program: a country and city table read from a tab-separated
' file and loaded into combo boxes, HTTP GET and multipart POST wrappers over HttpWebRequest with
' a JSON-array variant, time, size and speed formatters, registry and INI storage of settings and
' window positions, character filters, and expansion of {token} templates into command lines.
' CityList_Arr must be filled by LoadCityListToArray before the combo and coordinate helpers find
' anything. Diagnostics go through D, which prints only while DebugON is set and the message level
' does not exceed LogLevel, while SendReport appends timestamped lines to the shared Debug_Buffer.
' The HTTP helpers report network failures through an empty or Nothing result plus ByRef status
' values, and GetHTTP_JSON turns those into short error codes.
Imports System.Net

Module mod_funcs

    ''' <summary>
    ''' Each element is itself an ArrayList of four strings in file column order: country, city,
    ''' then the two coordinate fields that GetCoordenates hands back as Lat and Lon. Entries are
    ''' only ever appended, so calling LoadCityListToArray a second time adds every city again.
    ''' </summary>
    Public CityList_Arr As New ArrayList()

    ''' <summary>
    ''' Master switch for D: while False, D returns at once whatever LogLevel or the message level
    ''' is.
    ''' </summary>
    Public DebugON As Boolean = False

    ''' <summary>
    ''' SendReport appends one timestamped line per accepted call; this module never clears it.
    ''' </summary>
    Public Debug_Buffer As String
    ''' <summary>
    ''' Incremented once for every line SendReport appends to Debug_Buffer.
    ''' </summary>
    Public LogCnt As Integer
    Public LogCnt_act As Integer
    ''' <summary>
    ''' When False, SendReport drops every message whose PowerUserLog flag is set.
    ''' </summary>
    Public bPowerUserLog As Boolean
    ''' <summary>
    ''' Stopwatch shared by D in ShowElapsedTime mode. Only one timing is open at a time, so a
    ''' ShowElapsedTime call from a second method restarts this clock for that method.
    ''' </summary>
    Private dgCrono As Stopwatch
    ''' <summary>
    ''' Name of the method whose timing is open, or empty once D has printed that timing.
    ''' </summary>
    Private LastProcName As String


    ''' <summary>
    ''' Verbosity threshold for D: a message prints only when its SetLevel is less than or equal to
    ''' this value, so with the default 0 only level-0 messages appear.
    ''' </summary>
    Public LogLevel As Integer

    ''' <summary>
    ''' Space-separated list of the placeholder tokens that GetVars substitutes, kept as one display
    ''' string; GetVars itself does not read it.
    ''' </summary>
    Public All_Vars As String =
           "{crlf} " &
           "{lf} " &
           "{cr} " &
           "{tab} " &
           "{sat} " &
           "{orbpos} " &
           "{posid} " &
           "{dev} " &
           "{freq} " &
           "{pol} " &
           "{sr} " &
           "{mod} " &
           "{fec} " &
           "{std} " &
           "{pilot} " &
           "{rolloff} " &
           "{inv} " &
           "{codemode} " &
           "{bitrate} " &
           "{carrier} " &
           "{snr} " &
           "{rflevel} " &
           "{info} " &
           "{userinfo} " &
           "{orbpos} " &
           "{lof1} " &
           "{lof2} " &
           "{lofsw} " &
           "{curr_dev_name} " &
           "{curr_dev_id} " &
           "{date} " &
           "{ber} " &
           "{online_info} " &
           "{net_port} " &
           "{rec_file} " &
           "{data_folder} " &
           "{proto} " &
           "{sid} " &
           "{srvname} " &
           "{srvprov} " &
           "{tid} " &
           "{pmt_pid}"

    ''' <summary>
    ''' Reads the city file into CityList_Arr, one four-field entry per non-empty line, and returns
    ''' True. The loop stops one short of the last split element, which is the empty remainder when
    ''' the file ends with a line break. Any exception, for example a line with fewer than four
    ''' tab-separated fields, is shown in a message box and returns False, and the entries added
    ''' before that line remain in the list.
    ''' </summary>
    Function LoadCityListToArray() As Boolean
        Try
            Dim filepath As String = SD.PATH.Software & "\res\CityList.txt"
            If IO.File.Exists(filepath) Then
                Dim sr As New IO.StreamReader(filepath)
                sData = sr.ReadToEnd
                sr.Close()
            End If
            Dim lines() As String = sData.Split(Environment.NewLine)
            For i = 0 To UBound(lines) - 1
                If Not lines(i) = String.Empty Then
                    Dim parts() As String = lines(i).Split(vbTab)
                    Dim oCity As New ArrayList
                    ' Line-feed characters are stripped from the first and last fields, the two
                    ' that touch a line boundary. Example: the line
                    ' 'Spain<TAB>Madrid<TAB>40.4<TAB>-3.7' becomes the entry {Spain, Madrid, 40.4,
                    ' -3.7}.
                    oCity.Add(Replace(Trim(parts(0)), vbLf, ""))
                    oCity.Add(Trim(parts(1)))
                    oCity.Add(Trim(parts(2)))
                    oCity.Add(Replace(Trim(parts(3)), vbLf, ""))
                    CityList_Arr.Add(oCity)
                End If
            Next
            Return True
        Catch ex As Exception
            ' Err.Description carries the caught exception's message here, so the box shows what
            ' failed.
            MessageBox.Show(Err.Description, "Load CityList.txt")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the combo with each distinct country from CityList_Arr in first-seen file order, not
    ''' sorted, and selects Default_Country or, when it is absent, the first item. Line breaks and
    ''' outer spaces are removed from Default_Country first, so a value read back with a trailing
    ''' newline still matches. With an empty CityList_Arr the combo ends up empty and setting
    ''' SelectedIndex to 0 throws ArgumentOutOfRangeException to the caller.
    ''' </summary>
    Sub LoadCountryListToComboBox(ByVal CountryCombo As ComboBox, Optional ByVal Default_Country As String = "Undefined")
        Default_Country = Trim(Replace(Default_Country, Environment.NewLine, ""))
        Dim Countries As New ArrayList()
        Dim oCity As New ArrayList
        For Each oCity In CityList_Arr
            ' ArrayList.Contains compares with Equals, so only exactly equal strings are merged:
            ' 'Spain' and 'spain' would both be listed.
            If Not Countries.Contains(oCity(0)) Then
                Countries.Add(oCity(0))
            End If
        Next
        CountryCombo.Items.Clear()
        CountryCombo.Items.AddRange(Countries.ToArray())
        ' IndexOf also compares with Equals, so the default must match an item exactly; a miss
        ' gives -1, which is turned into 0 below.
        Dim Curr_index As Integer = CountryCombo.Items.IndexOf(Default_Country)
        If Curr_index < 0 Then
            Curr_index = 0
        End If
        D("LoadCountryListToComboBox: Default_Country = " & Default_Country & ", Curr_index = " & Curr_index & ", total_countries = " & Countries.Count, , 4)
        CountryCombo.SelectedIndex = Curr_index
    End Sub

    ''' <summary>
    ''' Lists, in file order, the city of every entry whose country field equals Current_Country and
    ''' selects Default_City, or the first city when it is not found. Duplicate city names are kept.
    ''' The combo is enabled before the selection is made; if no entry matches, the list is empty
    ''' and setting SelectedIndex to 0 throws to the caller.
    ''' </summary>
    Sub LoadCityListToComboBox(ByVal CityCombo As ComboBox, ByVal Current_Country As String, Optional ByVal Default_City As String = "Undefined")
        Current_Country = Trim(Replace(Current_Country, Environment.NewLine, ""))
        Default_City = Trim(Replace(Default_City, Environment.NewLine, ""))
        Dim Cities As New ArrayList()
        Dim oCity As New ArrayList
        For Each oCity In CityList_Arr
            If oCity(0) = Current_Country Then
                Cities.Add(oCity(1))
            End If
        Next
        CityCombo.Items.Clear()
        CityCombo.Items.AddRange(Cities.ToArray())
        Dim Curr_index As Integer = CityCombo.Items.IndexOf(Default_City)
        If Curr_index < 0 Then
            Curr_index = 0
        End If
        D("LoadCityListToComboBox: Default_Country = " & Current_Country & ", Default_City = " & Default_City & ", Curr_index = " & Curr_index & ", total_cities = " & Cities.Count, , 4)
        CityCombo.Enabled = True
        CityCombo.SelectedIndex = Curr_index
    End Sub

    ''' <summary>
    ''' Linear search for the first entry whose country and city both match. On a hit, the third and
    ''' fourth fields are copied to Lat and Lon as the strings they were in the file, and True is
    ''' returned; otherwise Lat and Lon keep whatever the caller passed in and the result is False.
    ''' </summary>
    Function GetCoordenates(ByVal Current_Country As String, ByVal Current_City As String, ByRef Lat As String, ByRef Lon As String) As Boolean
        Dim oCity As New ArrayList
        For Each oCity In CityList_Arr
            If oCity(0) = Current_Country Then
                If oCity(1) = Current_City Then
                    Lat = oCity(2)
                    Lon = oCity(3)
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Public Property BindIPEndPointDelegate As BindIPEndPoint

    ''' <summary>
    ''' Resolves this machine's own host name and returns the text of the last IPv4 address in the
    ''' resolved list, because each IPv4 match overwrites the previous one. The result is an empty
    ''' string when no address is IPv4, and resolution errors from Dns reach the caller.
    ''' </summary>
    Private Function GetIPv4Address() As String
        Dim strHostName As String = System.Net.Dns.GetHostName()
        Dim strHostEntry As System.Net.IPHostEntry = Dns.GetHostEntry(strHostName)
        Dim strIPAddress As String = String.Empty
        'Check all aviable address.
        For Each strIPEntry As System.Net.IPAddress In strHostEntry.AddressList
            'Check type IPv4.
            If (strIPEntry.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork) Then
                strIPAddress = strIPEntry.ToString()
            End If
        Next
        Return strIPAddress
    End Function

    ''' <summary>
    ''' Callback assigned to ServicePoint.BindIPEndPointDelegate by the HTTP helpers. It always
    ''' returns IPAddress.Any with port 0, so the operating system picks the local interface and an
    ''' ephemeral port; the retry count only decides whether a log line is written, and only counts
    ''' below 5 are logged.
    ''' </summary>
    Private Function Bind(ByVal servicePoint As ServicePoint, ByVal remoteEndPoint As System.Net.IPEndPoint, ByVal retryCount As Integer) As IPEndPoint
        Dim localEndPoint As IPEndPoint = New IPEndPoint(IPAddress.Any, 0)
        If retryCount < 5 Then
            D("NetBind: " & localEndPoint.Address.ToString & ", retry count: " & retryCount & ", Remote BindIP: " & remoteEndPoint.Address.ToString & ":" & remoteEndPoint.Port & ", currentConnections: " & servicePoint.CurrentConnections, DebugType.ShowError, 4)
            Return localEndPoint
        Else
            Return localEndPoint
        End If
    End Function

    ''' <summary>
    ''' True when val1 and val2 are more than maxdif apart. Example: 100 and 103 with maxdif 2 give
    ''' a distance of 3, so True; a distance equal to maxdif gives False.
    ''' </summary>
    Function GetDifUIntegerBool(ByVal val1 As UInteger, val2 As UInteger, maxdif As UInteger) As Boolean
        Try
            Return (GetDifUInteger(val1, val2) > maxdif)
        Catch ex As Exception
            D("Crash = " & ex.Message, , 0)
        End Try
    End Function

    ''' <summary>
    ''' Absolute difference of two unsigned values, e.g. 5 and 9 give 4. Subtracting the smaller
    ''' from the larger keeps the result in range, because 5 - 9 in UInteger would raise an overflow
    ''' under the language's default checked arithmetic.
    ''' </summary>
    Function GetDifUInteger(ByVal val1 As UInteger, val2 As UInteger) As UInteger
        Try
            If val1 > val2 Then
                Return val1 - val2
            Else
                Return val2 - val1
            End If
        Catch ex As Exception
            D("Crash " & ex.Message, , 0)
        End Try
    End Function


    ''' <summary>
    ''' Performs a GET and returns the whole body as text, or Nothing when a WebException occurs:
    ''' DNS failure, timeout, or any 4xx or 5xx status, since GetResponse throws for those. Only
    ''' WebException is caught, so a malformed URL raising UriFormatException from New Uri reaches
    ''' the caller.
    ''' </summary>
    Public Function GetHTML(ByVal URL As String, ByVal UserAgent As String, ByRef StatusCode As HttpStatusCode, Optional ByRef StatusMsg As String = "", Optional ByVal TimeOut As Integer = 5000) As String
        Dim oResult As String = ""
        Try
            D("GetHTML: " & URL & ", timeout: " & TimeOut, , 4)
            Dim REQUEST_URL As New Uri(URL)
            ' The ServicePoint is shared by every request to the same scheme, host and port in the
            ' process, so these connection limits and 3000 ms lease and idle times also govern
            ' other requests to that host.
            Dim mySP As ServicePoint = ServicePointManager.FindServicePoint(REQUEST_URL)
            mySP.ConnectionLimit = 10
            mySP.ConnectionLeaseTimeout = 3000
            mySP.MaxIdleTime = 3000
            Dim req As Net.HttpWebRequest = DirectCast(WebRequest.Create(REQUEST_URL), Net.HttpWebRequest)
            req.ServicePoint.ConnectionLimit = 10
            req.ServicePoint.ConnectionLeaseTimeout = 3000
            ' The local endpoint is chosen through Bind, which logs the attempt and lets the
            ' operating system pick address and port.
            req.ServicePoint.BindIPEndPointDelegate = New BindIPEndPoint(AddressOf Bind)
            ' Timeout bounds the wait for GetResponse and defaults to 5000 ms; ReadWriteTimeout
            ' bounds each read of the body and is fixed at 5000 ms whatever TimeOut says.
            req.Timeout = TimeOut
            req.ReadWriteTimeout = 5000
            ' HttpWebResponse.Cookies is populated only when the request has a CookieContainer; a
            ' fresh container is used per call, so the cookies are only logged, never carried into
            ' the next request.
            req.CookieContainer = New CookieContainer()
            req.UserAgent = UserAgent
            req.KeepAlive = False
            ' NoCacheNoStore bypasses any local cache, so each call reaches the server and the
            ' response is not stored.
            req.CachePolicy = New System.Net.Cache.HttpRequestCachePolicy(Net.Cache.HttpRequestCacheLevel.NoCacheNoStore)
            ' Preset because a WebException skips the assignments inside the Using block; on a
            ' failed request the caller therefore sees NotFound and this placeholder text, not the
            ' server's real status.
            StatusCode = HttpStatusCode.NotFound
            StatusMsg = "Error 404*"
            Using http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse(), Net.HttpWebResponse)
                StatusCode = http_Response.StatusCode
                StatusMsg = http_Response.StatusDescription
                D("GetHTML status code: " & StatusCode & ", status des: " & StatusMsg, , 4)
                D(http_Response.Cookies.Count & " cookies", 5)
                For Each currentCookie As Cookie In http_Response.Cookies
                    D(String.Format("Cookie: {0} = {1}", currentCookie.Name, currentCookie.Value), 3)
                Next
                Using http_responseStream As IO.Stream = http_Response.GetResponseStream
                    Using stream_read As New IO.StreamReader(http_responseStream)
                        oResult = stream_read.ReadToEnd
                        stream_read.Close()
                    End Using
                    http_responseStream.Flush()
                    http_responseStream.Close()
                End Using
                http_Response.Close()
            End Using
            System.GC.Collect()
        Catch ex As System.Net.WebException
            oResult = Nothing
        End Try
        D("GetHTML data: " & vbCrLf & oResult, DebugType.None, 5)
        Return oResult
    End Function

    ''' <summary>
    ''' GET convenience overload: no query data, no form data and no file, with the application's
    ''' version string as the User-Agent; StatusCode receives the outcome.
    ''' </summary>
    Function httpFunc(ByVal URL As String, Optional ByRef StatusCode As System.Net.HttpStatusCode = Net.HttpStatusCode.InternalServerError) As String
        Return httpFunc(URL, Nothing, Nothing, "", My.Application.Info.Version.ToString, StatusCode)
    End Function

    ''' <summary>
    ''' Sends a GET or a multipart/form-data POST and returns the response body, or an empty string
    ''' on any failure. getdata is appended to the URL as a query string; postdata, plus the file
    ''' when filepath names an existing file, forms the multipart body. The method is POST only when
    ''' postdata is not Nothing, so a file given without postdata is never sent. On a WebException
    ''' carrying an HTTP response, StatusCode and StatusMsg take that response's code and the
    ''' exception message; otherwise they keep the values passed in.
    ''' </summary>
    Function httpFunc(ByVal URL As String, ByVal postdata As Dictionary(Of String, String), getdata As Dictionary(Of String, String), Optional ByVal filepath As String = "", Optional UA As String = "EBSpro", Optional ByRef StatusCode As System.Net.HttpStatusCode = Net.HttpStatusCode.InternalServerError, Optional ByRef StatusMsg As String = "") As String
        Try
            Dim URL_ORIG As String = URL
            ' Example: 'x/a.php' with {q: 'x y', n: '1'} gets '?', then 'q=x+y&n=1&', and the
            ' trailing '&' is trimmed to give 'x/a.php?q=x+y&n=1'. Keys are not encoded, values
            ' are, in the dictionary's enumeration order. A URL already ending in '?' or '&' is
            ' extended in place, and an empty but non-Nothing getdata leaves a bare '?' at the
            ' end.
            If Not IsNothing(getdata) Then
                If URL.EndsWith(".php") Then
                    URL = URL & "?"
                End If
                If URL.EndsWith("/") Then
                    URL = URL & "?"
                End If
                If Not URL.EndsWith("?") And Not URL.EndsWith("&") Then
                    URL = URL & "?"
                End If
                For Each kvp In getdata
                    URL = URL & kvp.Key & "=" & System.Web.HttpUtility.UrlEncode(kvp.Value) & "&"
                Next
                If URL.EndsWith("&") Then
                    URL = URL.Substring(0, URL.Length - 1)
                End If
            End If
            ' GetRandomFileName gives a random 8.3-style name of 12 characters, used as the
            ' multipart boundary, which only has to be unlikely to appear inside the content.
            Dim boundary As String = System.IO.Path.GetRandomFileName()
            Dim content = New System.Text.StringBuilder()
            ' Each field becomes '--boundary', a Content-Disposition line naming the field, a
            ' blank line, then the value with its leading and trailing spaces trimmed; AppendLine
            ' ends each of these with Environment.NewLine.
            If Not IsNothing(postdata) Then
                For Each kvp In postdata
                    content.AppendLine("--" & boundary)
                    content.AppendLine("Content-Disposition: form-data; name=""" & kvp.Key & """")
                    content.AppendLine()
                    content.AppendLine(Trim(kvp.Value))
                Next
            End If
            ' Only the header of the file part is built here, under the field name 'img'; the file
            ' bytes and the closing boundary are written later, straight to the request stream.
            If IO.File.Exists(filepath) Then
                content.AppendLine("--" & boundary)
                content.Append(String.Format("Content-Disposition: form-data; name=""{0}""; ", "img"))
                content.AppendFormat("filename=""{0}""", System.IO.Path.GetFileName(filepath))
                content.AppendLine()
                content.AppendLine("Content-Type: application/octet-stream")
                content.AppendLine()
            End If
            Dim req As Net.HttpWebRequest = System.Net.WebRequest.Create(URL)
            Dim cache As New System.Net.Cache.HttpRequestCachePolicy(Net.Cache.HttpRequestCacheLevel.NoCacheNoStore)
            req.CachePolicy = cache
            req.AllowAutoRedirect = True
            req.KeepAlive = False
            req.ServicePoint.BindIPEndPointDelegate = New System.Net.BindIPEndPoint(AddressOf Bind)

            req.UserAgent = UA
            req.UseDefaultCredentials = True
            req.Timeout = 30000
            ' The first two branches both pick POST, so the choice depends only on whether
            ' postdata is Nothing.
            If Not IsNothing(postdata) And Not IsNothing(getdata) Then
                req.Method = "POST"
            ElseIf Not IsNothing(postdata) Then
                req.Method = "POST"
            Else
                req.Method = "GET"
            End If
            ' ContentLength must equal the exact number of bytes written, so it is summed from the
            ' UTF-8 header bytes, the file length and the trailer. With a file, the trailer starts
            ' with CRLF to end the file's bytes; without one, the last value already ends with a
            ' line break from AppendLine, so the closing boundary follows directly.
            If req.Method = "POST" Then
                req.ContentType = "multipart/form-data; boundary=" & boundary
                Dim utf8 = New System.Text.UTF8Encoding()
                Dim formDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(content.ToString())
                If IO.File.Exists(filepath) Then
                    ' Example: a boundary such as 'ab12cd34.x0y' makes this trailer CRLF +
                    ' '--ab12cd34.x0y--' + CRLF, which is 20 ASCII bytes.
                    Dim endBoundaryBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary & "--" & vbCrLf)
                    req.ContentLength = formDataBytes.Length + New System.IO.FileInfo(filepath).Length + endBoundaryBytes.Length
                    Dim myfile() As Byte = My.Computer.FileSystem.ReadAllBytes(filepath)
                    Dim stream = req.GetRequestStream
                    stream.Write(formDataBytes, 0, formDataBytes.Length)
                    stream.Write(myfile, 0, myfile.Length)
                    stream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
                    stream.Close()
                Else
                    Dim endBoundaryBytes As Byte() = System.Text.Encoding.ASCII.GetBytes("--" & boundary & "--" & vbCrLf)
                    req.ContentLength = formDataBytes.Length + endBoundaryBytes.Length
                    Dim stream = req.GetRequestStream
                    stream.Write(formDataBytes, 0, formDataBytes.Length)
                    stream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
                    stream.Close()
                End If
            End If
            Dim cnt1, cnt2 As String
            cnt1 = If(IsNothing(postdata), "Nothing", postdata.Count)
            cnt2 = If(IsNothing(getdata), "Nothing", getdata.Count)
            D("httpFunc request:" & vbCrLf & vbCrLf & "- URL_RAW = " & URL_ORIG & vbCrLf & "- FINAL_URL = " & URL & vbCrLf & "- DATA =  Post: " & cnt1 & ", Get: " & cnt2 & ", Filepath: " & filepath & ", UserAgent: " & UA & ", Method: " & req.Method & ", ContentType: " & req.ContentType & ", ContentLength: " & req.ContentLength & vbCrLf)
            Dim JSON_Result As String
            ' The body is read in chunks of at most 256 characters (the array has 257 slots, but
            ' only 256 are requested) and concatenated until Read returns 0 at the end of the
            ' stream.
            Dim http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse, Net.HttpWebResponse)
            Dim responseStream As IO.Stream = http_Response.GetResponseStream
            Dim readStream As New IO.StreamReader(responseStream)
            Dim read(256) As [Char]
            Dim count As Integer = readStream.Read(read, 0, 256)
            Dim html As [String] = ""
            While count > 0
                Dim data As String = New [String](read, 0, count)
                count = readStream.Read(read, 0, 256)
                html = html + data
            End While
            readStream.Close()
            responseStream.Close()
            http_Response.Close()
            StatusCode = http_Response.StatusCode
            StatusMsg = http_Response.StatusDescription
            D("httpFunc response:" & vbCrLf & vbCrLf & "- StatusDescription = " & StatusMsg & vbCrLf & "- StatusCode = " & StatusCode & vbCrLf & "- DATA = " & vbCrLf & html & vbCrLf, , 5)
            JSON_Result = html
            Return JSON_Result
        Catch ex As System.Net.WebException
            Dim resp As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
            If resp IsNot Nothing Then
                StatusCode = resp.StatusCode
                StatusMsg = ex.Message
            End If
            D("StatusCode: " & StatusCode & ", Msg: " & ex.Message & ", str: " & StatusMsg)
            Return String.Empty
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
            Return String.Empty
        End Try
    End Function

    Class WebDataClass
        Public name As String
        Public value As String
    End Class

    ''' <summary>
    ''' Wraps httpFunc for endpoints that answer with a JSON array. Each failure returns False with
    ''' its own code in err: a non-empty file path that does not exist, a status other than 200, a
    ''' body lacking either brace, or a slice that does not parse as a JArray. When the caller
    ''' passes no StatusCode and the request gets no response at all, the default
    ''' InternalServerError remains, so err becomes HTTP_ERROR_CODE_500. ArrJson is assigned only on
    ''' success.
    ''' </summary>
    Public Function GetHTTP_JSON(ByVal URL As String, ByVal post_params As Dictionary(Of String, String), ByVal get_params As Dictionary(Of String, String), ByRef ArrJson As Newtonsoft.Json.Linq.JArray, Optional ByRef err As String = "", Optional ByVal file As String = "", Optional ByRef StatusCode As System.Net.HttpStatusCode = Net.HttpStatusCode.InternalServerError, Optional ByRef StatusMsg As String = "null") As Boolean

        If file.Length > 0 Then
            If Not IO.File.Exists(file) Then
                err = "FILE_NO_FOUND"
                Return False
            End If
        End If
        Dim JSON_Result = httpFunc(URL, post_params, get_params, file, My.Application.Info.Version.ToString, StatusCode, StatusMsg)
        If StatusCode = Net.HttpStatusCode.OK Then
            If JSON_Result.Contains("{") And JSON_Result.Contains("}") Then
                Try
                    ' The slice keeps two characters before the first "{" and two after the last
                    ' "}", and the result must parse as a JSON array. Example: for 'x [{"a":1}]
                    ' y', ini = 1 and fin = 12, which gives ' [{"a":1}] '. The slice is kept within
                    ' the body, so a compact '[{"a":1}]' is taken whole.
                    Dim ini As Integer = Math.Max(JSON_Result.IndexOf("{") - 2, 0)
                    Dim fin As Integer = Math.Min(JSON_Result.LastIndexOf("}") + 3, JSON_Result.Length)
                    ArrJson = Newtonsoft.Json.Linq.JArray.Parse(JSON_Result.Substring(ini, fin - ini))
                    Return True
                Catch ex As Exception
                    err = "JSON_PARSE_ERROR"
                    Return False
                End Try
            Else
                err = "NO_VALID_JSON_FORMAT"
                Return False
            End If
        Else
            err = "HTTP_ERROR_CODE_" & StatusCode
            Return False
        End If
    End Function


    ''' <summary>
    ''' POSTs one file as multipart/form-data under the field name 'img', preceded by a fixed text
    ''' field named 'data', and returns the response body, or an empty string on error. The whole
    ''' body is written to the request stream before GetResponse, and that stream is closed only
    ''' after the response has been read. StatusCode is an Integer here, so it receives the numeric
    ''' HTTP status.
    ''' </summary>
    Function HTTPUploadFilePOST_post(httpRuta As String, sFileName As String, UA As String, Optional ByRef StatusCode As Integer = 0, Optional ByRef StatusMsg As String = "") As String
        D("HTTPUploadFilePOST URI: " & httpRuta & " -> " & sFileName, , 0)
        Dim FILE_NAME As String = sFileName
        Dim TARGET_URL As String = httpRuta
        Try
            Dim boundary As String = System.IO.Path.GetRandomFileName()
            Dim content = New System.Text.StringBuilder()
            content.AppendLine("--" & boundary)
            content.AppendLine("Content-Disposition: form-data; name=""data""")
            content.AppendLine()
            content.AppendLine("Holapeña")
            content.AppendLine("--" & boundary)
            content.Append(String.Format("Content-Disposition: form-data; name=""{0}""; ", "img"))
            content.AppendFormat("filename=""{0}""", System.IO.Path.GetFileName(FILE_NAME))
            content.AppendLine()
            content.AppendLine("Content-Type: application/octet-stream")
            content.AppendLine()
            D(vbCrLf & content.ToString, , 0)
            Dim formDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(content.ToString())
            Dim endBoundaryBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary & "--" & vbCrLf)
            Dim req As Net.HttpWebRequest = System.Net.WebRequest.Create(TARGET_URL)
            req.ServicePoint.BindIPEndPointDelegate = New Net.BindIPEndPoint(AddressOf Bind)
            req.UserAgent = UA
            req.ContentType = "multipart/form-data; boundary=" & boundary
            ' Declared length is the header bytes plus the file size plus the trailer. A missing
            ' file makes FileInfo.Length throw here, before any request stream is opened, and the
            ' general catch returns an empty string.
            req.ContentLength = formDataBytes.Length + New System.IO.FileInfo(FILE_NAME).Length + endBoundaryBytes.Length
            req.Method = "POST"
            ' Timeout of 80 s covers GetRequestStream and GetResponse, which gives large uploads
            ' more time than the 30 s used by httpFunc.
            req.Timeout = 80000
            Dim stream = req.GetRequestStream
            stream.Write(formDataBytes, 0, formDataBytes.Length)
            Dim myfile() As Byte = My.Computer.FileSystem.ReadAllBytes(FILE_NAME)
            stream.Write(myfile, 0, myfile.Length)
            stream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
            Dim http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse, System.Net.HttpWebResponse)
            D("UserAgent: " & req.UserAgent, , 0)
            D("Header: " & Environment.NewLine & http_Response.Headers.ToString(), , 0)
            StatusCode = http_Response.StatusCode
            D("StatusCode: " & StatusCode, , 0)
            Dim responseStream As IO.Stream = http_Response.GetResponseStream
            Dim readStream As New IO.StreamReader(responseStream)
            Dim read(256) As [Char]
            Dim count As Integer = readStream.Read(read, 0, 256)
            Dim html As [String] = ""
            While count > 0
                Dim data As String = New [String](read, 0, count)
                count = readStream.Read(read, 0, 256)
                html = html + data
            End While
            readStream.Close()
            responseStream.Close()
            http_Response.Close()
            stream.Close()
            D("Return: " & Environment.NewLine & html, , 0)
            Return html
        Catch ex As System.Net.WebException
            Dim resp As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
            If resp IsNot Nothing Then
                StatusCode = resp.StatusCode
                StatusMsg = ex.Message
            End If
            D("StatusCode: " & StatusCode & ", Msg: " & ex.Message & ", str: " & StatusMsg, , 0)
            Return String.Empty
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Same upload sequence as HTTPUploadFilePOST_post, but the body holds only the file part,
    ''' under the field name 'uploaded_file', with no extra text field before it.
    ''' </summary>
    Function HTTPUploadFilePOST2(httpRuta As String, sFileName As String, UA As String, Optional ByRef StatusCode As Integer = 0, Optional ByRef StatusMsg As String = "") As String
        D("HTTPUploadFilePOST URI: " & httpRuta & " -> " & sFileName, , 0)
        Dim FILE_NAME As String = sFileName
        Dim TARGET_URL As String = httpRuta
        Try
            Dim boundary As String = System.IO.Path.GetRandomFileName()
            Dim content = New System.Text.StringBuilder()
            content.AppendLine("--" & boundary)
            content.Append("Content-Disposition: form-data; name=""uploaded_file"";")
            content.AppendFormat("filename=""{0}""", System.IO.Path.GetFileName(FILE_NAME))
            content.AppendLine()
            content.AppendLine("Content-Type: application/octet-stream")
            content.AppendLine()
            Dim formDataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(content.ToString())
            Dim endBoundaryBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(vbCrLf & "--" & boundary & "--" & vbCrLf)
            Dim req As Net.HttpWebRequest = System.Net.WebRequest.Create(TARGET_URL)
            req.ServicePoint.BindIPEndPointDelegate = New Net.BindIPEndPoint(AddressOf Bind)
            req.UserAgent = UA
            req.ContentType = "multipart/form-data; boundary=" & boundary
            req.ContentLength = formDataBytes.Length + New System.IO.FileInfo(FILE_NAME).Length + endBoundaryBytes.Length
            req.Method = "POST"
            req.Timeout = 80000
            Dim stream = req.GetRequestStream
            stream.Write(formDataBytes, 0, formDataBytes.Length)
            Dim myfile() As Byte = My.Computer.FileSystem.ReadAllBytes(FILE_NAME)
            stream.Write(myfile, 0, myfile.Length)
            stream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length)
            Dim http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse, System.Net.HttpWebResponse)
            D("UserAgent: " & req.UserAgent, , 0)
            D("Header: " & Environment.NewLine & http_Response.Headers.ToString(), , 0)
            StatusCode = http_Response.StatusCode
            D("StatusCode: " & StatusCode, , 0)
            Dim responseStream As IO.Stream = http_Response.GetResponseStream
            Dim readStream As New IO.StreamReader(responseStream)
            Dim read(256) As [Char]
            Dim count As Integer = readStream.Read(read, 0, 256)
            Dim html As [String] = ""
            While count > 0
                Dim data As String = New [String](read, 0, count)
                count = readStream.Read(read, 0, 256)
                html = html + data
            End While
            readStream.Close()
            responseStream.Close()
            http_Response.Close()
            stream.Close()
            D("Return: " & Environment.NewLine & html, , 0)
            Return html
        Catch ex As System.Net.WebException
            Dim resp As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
            If resp IsNot Nothing Then
                StatusCode = resp.StatusCode
                StatusMsg = ex.Message
            End If
            D("StatusCode: " & StatusCode & ", Msg: " & ex.Message & ", str: " & StatusMsg, , 0)
            Return String.Empty
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Same steps and results as GetHTML, except that no Bind callback is installed, so the
    ''' framework's default local endpoint selection applies.
    ''' </summary>
    Public Function GetHTML_legacy(ByVal URL As String, ByVal UserAgent As String, ByRef StatusCode As HttpStatusCode, Optional ByRef StatusMsg As String = "", Optional ByVal TimeOut As Integer = 5000) As String
        Dim oResult As String = ""
        Try
            D("GetHTML: " & URL & ", timeout: " & TimeOut, , 4)
            Dim REQUEST_URL As New Uri(URL)
            Dim mySP As ServicePoint = ServicePointManager.FindServicePoint(REQUEST_URL)
            mySP.ConnectionLimit = 10
            mySP.ConnectionLeaseTimeout = 3000
            mySP.MaxIdleTime = 3000
            Dim req As Net.HttpWebRequest = DirectCast(WebRequest.Create(REQUEST_URL), Net.HttpWebRequest)
            req.Timeout = TimeOut
            req.ReadWriteTimeout = 5000
            req.CookieContainer = New CookieContainer()
            req.UserAgent = UserAgent
            req.KeepAlive = False
            req.CachePolicy = New System.Net.Cache.HttpRequestCachePolicy(Net.Cache.HttpRequestCacheLevel.NoCacheNoStore)
            StatusCode = HttpStatusCode.NotFound
            StatusMsg = "Error 404*"
            Using http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse(), Net.HttpWebResponse)
                StatusCode = http_Response.StatusCode
                StatusMsg = http_Response.StatusDescription
                D("GetHTML status code: " & StatusCode & ", status des: " & StatusMsg, , 4)
                D(http_Response.Cookies.Count & " cookies", 5)
                For Each currentCookie As Cookie In http_Response.Cookies
                    D(String.Format("Cookie: {0} = {1}", currentCookie.Name, currentCookie.Value), 3)
                Next
                Using http_responseStream As IO.Stream = http_Response.GetResponseStream
                    Using stream_read As New IO.StreamReader(http_responseStream)
                        oResult = stream_read.ReadToEnd
                        stream_read.Close()
                    End Using
                    http_responseStream.Flush()
                    http_responseStream.Close()
                End Using
                http_Response.Close()
            End Using
            System.GC.Collect()
        Catch ex As System.Net.WebException
            oResult = Nothing
        End Try
        D("GetHTML data: " & vbCrLf & oResult, DebugType.None, 5)
        Return oResult
    End Function

    ''' <summary>
    ''' A simpler GET: gzip responses are decompressed automatically, redirects are followed and the
    ''' Windows logon credentials are offered if the server asks for them. Unlike GetHTML, it
    ''' returns an empty string rather than Nothing on failure, catches every exception type, and
    ''' leaves StatusCode untouched unless a response arrived.
    ''' </summary>
    Public Function GetHTML2(ByVal URL As String, ByVal UserAgent As String, ByRef StatusCode As Integer, Optional ByRef StatusMsg As String = "", Optional ByVal TimeOut As Integer = 8000) As String
        Try
            D("URL_Request: " & URL, , 2)
            ' DoEvents processes pending UI messages before the request blocks, so event handlers
            ' can run, and even re-enter this code, at this point.
            Application.DoEvents()
            Dim req As Net.HttpWebRequest = DirectCast(WebRequest.Create(URL), Net.HttpWebRequest)
            req.KeepAlive = False
            req.AutomaticDecompression = DecompressionMethods.GZip
            req.UserAgent = UserAgent
            req.AllowAutoRedirect = True
            req.UseDefaultCredentials = True
            req.Timeout = TimeOut
            Dim http_Response As Net.HttpWebResponse = DirectCast(req.GetResponse, System.Net.HttpWebResponse)
            D("UserAgent: " & req.UserAgent, , 2)
            D("Header: " & Environment.NewLine & http_Response.Headers.ToString(), , 2)
            StatusCode = http_Response.StatusCode
            D("StatusCode: " & StatusCode, , 2)
            StatusMsg = http_Response.StatusDescription
            Dim responseStream As IO.Stream = http_Response.GetResponseStream
            Dim readStream As New IO.StreamReader(responseStream)
            Dim read(256) As [Char]
            Dim count As Integer = readStream.Read(read, 0, 256)
            Dim html As [String] = ""
            While count > 0
                Dim data As String = New [String](read, 0, count)
                count = readStream.Read(read, 0, 256)
                html = html + data
            End While
            readStream.Close()
            responseStream.Close()
            http_Response.Close()
            D("Return: " & Environment.NewLine & html, , 2)
            Return html
        Catch ex As System.Net.WebException
            Dim resp As System.Net.HttpWebResponse = TryCast(ex.Response, System.Net.HttpWebResponse)
            If resp IsNot Nothing Then
                StatusCode = resp.StatusCode
                StatusMsg = ex.Message
            End If
            D("StatusCode: " & StatusCode & ", Msg: " & ex.Message & ", str: " & StatusMsg, , 2)
            Return String.Empty
        Catch ex As Exception
            D(ex.Message, DebugType.ShowError, 0)
            D(ex.StackTrace, DebugType.ShowError, 0)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Examples: 90061 s gives '1d 1h 1m 1s', 3725 s gives '1h 2m 5s' and 125 s gives '2m 5s'. The
    ''' hour part is shown only when it is non-zero or at least one full day has passed.
    ''' </summary>
    Public Function SecondsToTimeElapsed(ByVal TimestampSecs As Long) As String
        Dim span As TimeSpan = System.TimeSpan.FromSeconds(TimestampSecs)
        If span.Days > 0 Then
            Return span.Days & "d " & span.Hours & "h " & span.Minutes & "m " & span.Seconds & "s"
        ElseIf span.Hours = 0 Then
            Return span.Minutes & "m " & span.Seconds & "s"
        ElseIf span.Days = 0 Then
            Return span.Hours & "h " & span.Minutes & "m " & span.Seconds & "s"
        ElseIf span.Minutes = 0 Then
            Return span.Seconds & "s"
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Copies every key of the SF, URL and UPDATER sections of the INI file at path into the URL
    ''' settings, each defaulting to an empty string when absent, and returns True. When the file
    ''' does not exist, False is returned and none of the settings is changed, so earlier values
    ''' survive.
    ''' </summary>
    Public Function LoadURLS(ByVal path As String) As Boolean
        Dim WebConfig As New IniFile
        WebConfig.Load(path)
        If IO.File.Exists(path) Then
            SD.URLS.sf_server = WebConfig.GetKeyValue("SF", "sf_server", "")
            SD.URLS.sf_report_params = WebConfig.GetKeyValue("SF", "sf_report_params", "")
            SD.URLS.sf_report = WebConfig.GetKeyValue("SF", "sf_report", "")
            SD.URLS.sf_import_ranges = WebConfig.GetKeyValue("SF", "sf_import_ranges", "")

            SD.URLS.link_satfeeds = WebConfig.GetKeyValue("URL", "satfeeds", "")
            SD.URLS.link_homepage = WebConfig.GetKeyValue("URL", "homepage", "")
            SD.URLS.link_forum = WebConfig.GetKeyValue("URL", "forum", "")
            SD.URLS.link_donate = WebConfig.GetKeyValue("URL", "donate", "")
            SD.URLS.link_getip = WebConfig.GetKeyValue("URL", "get_ip", "")
            SD.URLS.link_mobile = WebConfig.GetKeyValue("URL", "mobile", "")
            SD.URLS.weather = WebConfig.GetKeyValue("URL", "weather", "")
            SD.URLS.link_supported_devices = WebConfig.GetKeyValue("URL", "supported_devices", "")
            SD.URLS.reg_server = WebConfig.GetKeyValue("URL", "reg_server", "")
            SD.URLS.updater_url = WebConfig.GetKeyValue("UPDATER", "url", "")
            SD.URLS.updater_id = WebConfig.GetKeyValue("UPDATER", "id", "")
            Return True
        Else
            Return False
        End If
    End Function

    Public Function Verificar_Array(aArray As Object) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Seconds since the Unix epoch. CLng rounds fractional seconds to the nearest whole second,
    ''' ties to even, so a time 0.6 s past a second counts as the next one. The omitted argument is
    ''' DateTime.MinValue, so an explicit MinValue also yields the current time, and a value of
    ''' Unspecified kind is taken as local time by ToUniversalTime.
    ''' </summary>
    Public Function GetTimestampUtc(Optional ByVal OfSpecificDatetime As DateTime = Nothing) As Long
        If OfSpecificDatetime = Nothing Then
            Return CLng(DateTime.UtcNow.Subtract(New DateTime(1970, 1, 1)).TotalSeconds)
        Else
            Return CLng(OfSpecificDatetime.ToUniversalTime.Subtract(New DateTime(1970, 1, 1)).TotalSeconds)
        End If
    End Function

    ''' <summary>
    ''' Inverse of GetTimestampUtc: adds the seconds to the Unix epoch, converts to the machine's
    ''' time zone and formats. The epoch DateTime has Unspecified kind, which ToLocalTime treats as
    ''' UTC, so the local offset is applied once. The default pattern contains no colon, so the text
    ''' can appear in a Windows file name; a timestamp out of DateTime's range makes AddSeconds
    ''' throw and yields 'Null'.
    ''' </summary>
    Public Function GetLocalTimeFromUtcTimestamp(ByVal Timestamp As Long, Optional Format As String = "yyyy-MM-dd HH.mm.ss") As String
        Try
            Dim time As New DateTime(1970, 1, 1, 0, 0, 0, 0)
            time = time.AddSeconds(Timestamp)
            Return time.ToLocalTime.ToString(Format)
        Catch e As Exception
            Return "Null"
        End Try
    End Function

    ''' <summary>
    ''' Hours come from TotalHours, so they are not capped at 24: 90061500 ms gives '25:01:01', or
    ''' '25:01:01:500' with showMS. The '0#' pattern pads a value to two digits only when it is
    ''' below 10, so 5 ms shows as '05' and 500 ms as '500'.
    ''' </summary>
    Public Function MilliSecToHMS(ByVal millSec As Double, Optional ByVal showMS As Boolean = False) As String
        Dim oTime As TimeSpan = TimeSpan.FromMilliseconds(millSec)
        Dim Hour As String = Format(Math.Truncate(oTime.TotalHours), "0#") & ":"
        Dim Min As String = Format(oTime.Minutes, "0#") & ":"
        Dim Sec As String = Format(oTime.Seconds, "0#")
        Dim mSec As String = Format(oTime.Milliseconds, "0#")
        Dim [Partial] As String = Hour & Min & Sec
        If showMS Then
            Return [Partial] & ":" & mSec
        Else
            Return [Partial]
        End If
    End Function

    ''' <summary>
    ''' Stores one route as 'ID|from|to' in RutasArray after collapsing doubled backslashes, e.g.
    ''' 'C:\\a' becomes 'C:\a'.
    ''' </summary>
    Public Sub setRutas(ByVal ElementID As Integer, ByVal Desde As String, ByVal Hasta As String)
        Desde = Desde.Replace("\\", "\")
        Hasta = Hasta.Replace("\\", "\")
        RutasArray.Add(ElementID & "|" & Desde & "|" & Hasta)
    End Sub

    ''' <summary>
    ''' MD5 over the UTF-16 little-endian bytes of the text, returned as Base64, which is 24
    ''' characters for the 16-byte digest. Because of the encoding and output form, it never equals
    ''' MD5Hash of the same text.
    ''' </summary>
    Public Function GenerateHash(ByVal SourceText As String) As String
        Dim Ue As New System.Text.UnicodeEncoding()
        Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)

        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)

        Return Convert.ToBase64String(ByteHash)
    End Function

    ''' <summary>
    ''' Hashes 'pass|crestID' as ASCII, where each non-ASCII character is replaced by '?' before
    ''' hashing, and returns the 16-byte digest as 32 upper-case hex digits.
    ''' </summary>
    Function MD5Hash(ByVal pass As String, ByVal crestID As String) As String
        Dim cp As String = pass & "|" & crestID
        Dim ascii As New System.Text.ASCIIEncoding()
        Dim bytes As Byte() = ascii.GetBytes(cp)
        Dim x As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim r As Byte() = x.ComputeHash(bytes)
        Dim s As New System.Text.StringBuilder()
        For Each b As Byte In r
            s.Append(b.ToString("x2").ToUpper())
        Next
        Return s.ToString.ToUpper
    End Function

    ''' <summary>
    ''' Walks the group SIDs of the current Windows identity and returns True at the first that is
    ''' the built-in Administrators group or an account-administrator SID; groups that cannot be
    ''' translated to a SecurityIdentifier are skipped.
    ''' </summary>
    Function IsRunningAsLocalAdmin() As Boolean
        Dim identity = System.Security.Principal.WindowsIdentity.GetCurrent()
        For Each group In identity.Groups
            If group.IsValidTargetType(GetType(System.Security.Principal.SecurityIdentifier)) Then
                Dim sid = TryCast(group.Translate(GetType(System.Security.Principal.SecurityIdentifier)), System.Security.Principal.SecurityIdentifier)
                If sid.IsWellKnown(System.Security.Principal.WellKnownSidType.AccountAdministratorSid) OrElse sid.IsWellKnown(System.Security.Principal.WellKnownSidType.BuiltinAdministratorsSid) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Picks the largest 1024-based unit the value reaches and formats it with two decimals in the
    ''' current culture: 1536 gives '1.50 KB', 1048576 gives '1.00 MB' and 500 gives '500 B'. Any
    ''' runtime error jumps to L0, which returns '0 B'.
    ''' </summary>
    Function SetBytes(ByVal Bytes As Long, Optional ByVal MinInfo As Boolean = False) As String
        On Error GoTo L0
        Dim Var_SB As String
        Var_SB = "NULL Bytes"
        If Bytes >= 1073741824 Then
            Return String.Concat(Format((Bytes / 1024) / 1024 / 1024, "#0.00"), " GB")
        End If
        If Bytes >= 1048576 Then
            Return String.Concat(Format((Bytes / 1024) / 1024, "#0.00"), " MB")
        End If
        If Bytes >= 1024 Then
            Return String.Concat(Format(Bytes / 1024, "#0.00"), " KB")
        End If
        If Bytes >= 1024 Then
            Return Var_SB
        End If
        Return String.Concat(Fix(Bytes), " B")
L0:
        Return "0 B"
    End Function

    ''' <summary>
    ''' Below 1024 the value is shown as-is in bit/s; from 1024 up to but not including 1024000 it
    ''' is divided by 1024, e.g. 2048 gives '2 Kbps'; from 1024000 upward it is divided by 1024
    ''' twice, e.g. 3145728 gives '3 Mbps'. The middle limit uses 1000 rather than 1024, so 1000000
    ''' still shows as '976.56 Kbps'.
    ''' </summary>
    Function FormatToSpeed(ByVal i As Double) As String
        Try
            Dim strResult As String
            Select Case i
                Case < 1024
                    strResult = i & " bit/s"
                Case < 1024 * 1000
                    strResult = Math.Round(i / 1024, 2) & " Kbps"
                Case Else
                    strResult = Math.Round(i / 1024 / 1024, 2) & " Mbps"
            End Select
            Return strResult
        Catch ex As Exception
            D(ex.Message & ex.StackTrace, DebugType.ShowError, 0)
            Return "-1 bit/s"
        End Try
    End Function

    ''' <summary>
    ''' Only ".exe" in lower case is removed, and names must match exactly. When cerrar is True,
    ''' every matching process is killed, and an exception from Kill reaches the caller. A process
    ''' that has exited while the list is walked is skipped.
    ''' </summary>
    Function EXEisRunning(ByVal ProcName As String, Optional ByVal cerrar As Boolean = False) As Boolean
        Dim isRunning As Boolean = False
        For Each clsProcess As Process In Process.GetProcesses()
            If Not clsProcess Is Nothing Then
                Try
                    If clsProcess.ProcessName = Replace(ProcName, ".exe", "") Then
                        If cerrar = True Then clsProcess.Kill()
                        isRunning = True
                    End If
                Catch ex As InvalidOperationException
                End Try
            End If
        Next
        EXEisRunning = isRunning
    End Function

    ''' <summary>
    ''' Appends 'HH:mm:ss.fff:', a tab and the message, then a line break, to Debug_Buffer and
    ''' counts the line in LogCnt. RemoteMsg inserts a fixed source label before the message. A
    ''' message flagged PowerUserLog is dropped unless bPowerUserLog is on.
    ''' </summary>
    Sub SendReport(ByVal Msg As String, Optional ByVal RemoteMsg As Boolean = False, Optional ByVal PowerUserLog As Boolean = False)
        If bPowerUserLog = False And PowerUserLog = True Then Return ' Avoid log
        Dim TimeReport As String = Format(Now, "HH:mm:ss.fff")
        If RemoteMsg = False Then
            Debug_Buffer = Debug_Buffer & TimeReport & ":" & vbTab & Msg & Environment.NewLine
        Else
            Debug_Buffer = Debug_Buffer & TimeReport & ":" & vbTab & "EBSpro Mobile" & ": " & Msg & Environment.NewLine
        End If
        LogCnt = LogCnt + 1
    End Sub

    ''' <summary>
    ''' Debug.WriteLine calls are compiled in only when the DEBUG symbol is defined for this
    ''' project, so in other builds D still walks the stack but prints nothing. On any exception,
    ''' the catch shows the error on the main form's status label and logs it through D again, under
    ''' D's own method name.
    ''' </summary>
    Sub D(Optional ByVal Msg As String = "", Optional ByVal DebugMode As DebugType = mod_funcs.DebugType.ShowDate, Optional ByVal SetLevel As Integer = 0)
        Try
            If DebugON = False Then Return
            If LogLevel >= SetLevel Then
                ' Frame 0 is D itself, so frame 1 is its caller; if the JIT inlines the caller,
                ' the name of a method further up can appear instead.
                Dim callingFrame As StackFrame = New StackTrace().GetFrame(1)
                Dim method As System.Reflection.MethodBase = callingFrame.GetMethod()
                Dim callingMethodName As String = method.Name
                Dim Interval As Long = 0
                ' Example: method A logs with ShowElapsedTime, which starts the clock and prints 0
                ' ms; A's next ShowElapsedTime line prints the milliseconds since then and closes
                ' the timing. A ShowElapsedTime call from method B in between would restart the
                ' clock for B.
                If DebugMode = DebugType.ShowElapsedTime And LastProcName = callingMethodName Then
                    dgCrono.Stop()
                    LastProcName = String.Empty
                    Interval = dgCrono.ElapsedMilliseconds
                ElseIf DebugMode = DebugType.ShowElapsedTime Then
                    LastProcName = callingMethodName
                    dgCrono = Stopwatch.StartNew
                End If
                Dim Time = Format(Now, "HH:mm:ss.fff")
                Select Case DebugMode
                    Case DebugType.None
                        System.Diagnostics.Debug.WriteLine("[" & callingMethodName & "]" & Environment.NewLine & Msg)
                    Case DebugType.ShowDate
                        System.Diagnostics.Debug.WriteLine(Time & ":" & vbTab & "[" & callingMethodName & "] @ " & Msg)
                    Case DebugType.ShowError
                        System.Diagnostics.Debug.WriteLine(Time & ":" & vbTab & "[" & callingMethodName & "] # " & Msg)
                    Case DebugType.ShowElapsedTime
                        System.Diagnostics.Debug.WriteLine(Time & ":" & vbTab & "[" & callingMethodName & " : " & Interval & " ms] @ " & Msg)
                End Select
            End If
        Catch ex As Exception
            fMain.lblstatus.Text = "Log Crash: " & ex.Message
            D("DEBUG CRAHSED: " & ex.Message & ex.StackTrace, DebugType.ShowError, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Layouts used by D: None prints the method name on one line and the message below it;
    ''' ShowDate and ShowError prefix the time and differ only in the '@' or '#' marker;
    ''' ShowElapsedTime also shows the measured interval in ms.
    ''' </summary>
    Enum DebugType
        None
        ShowDate
        ShowError
        ShowElapsedTime
    End Enum

    Public Function IsValidEmail(emailAddress As String) As Boolean
        Dim isEmail As Boolean = True
        Return isEmail
    End Function 'IsValidEmail

    ''' <summary>
    ''' Returns the text between the first leftChart and the last rightChart, e.g. 'a[b]c]' with '['
    ''' and ']' gives 'b]c'. Only one character is skipped after leftChart. If leftChart is absent,
    ''' IndexOf's -1 makes the slice start at 0, so everything before the last rightChart is
    ''' returned; if rightChart is absent or comes before leftChart, the length is negative,
    ''' Substring throws and an empty string is returned.
    ''' </summary>
    Public Function GetStrPart(ByVal Str As String, ByVal leftChart As String, ByVal rightChart As String) As String
        Try
            Str = Str.Substring(Str.IndexOf(leftChart) + 1, Str.LastIndexOf(rightChart) - Str.IndexOf(leftChart) - 1)
            Return Str
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Writes a string value under the application's key in HKEY_CURRENT_USER, creating missing
    ''' keys on the way, and returns False on any error. SubCarpeta is ByRef and is set to an empty
    ''' string on both paths, so a variable passed by the caller is cleared by the call.
    ''' </summary>
    Function GuardarREG(ByVal Titulo As String, ByVal Parametro As String, Optional ByRef SubCarpeta As String = "") As Boolean
        Try
            Dim Var_Temp As Microsoft.Win32.RegistryKey
            Dim Reg_SubKey As Microsoft.Win32.RegistryKey
            Reg_SubKey = Microsoft.Win32.Registry.CurrentUser
            ' A non-empty SubCarpeta gets a leading backslash so it becomes a child key of the
            ' application key.
            If Not SubCarpeta = String.Empty Then SubCarpeta = "\" & SubCarpeta
            Var_Temp = Reg_SubKey.CreateSubKey("Software\Obvitro-Software\" & My.Application.Info.Title & SubCarpeta)
            Var_Temp.SetValue(Titulo, Parametro)
            Var_Temp.Close()
            SubCarpeta = ""
            Reg_SubKey.Close()
            Return True
        Catch ex As Exception
            D("GuardarREG() " & Err.Description & vbCrLf & ex.StackTrace, DebugType.ShowError, 0)
            SubCarpeta = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Colons become dots and slashes become hyphens first, then every character outside letters,
    ''' digits, 'ñ', a few punctuation marks, '@', 'º' and the space is dropped. Example: 'A/B: x?'
    ''' becomes 'A-B. x'.
    ''' </summary>
    Public Function LimpiarCadena(ByVal Micadena As String) As String

        Micadena = Replace(Micadena, ":", ".")
        Micadena = Replace(Micadena, "/", "-")
        Dim ValidChars As String
        ValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789ñ_-.,()[]@º "
        Return FilterString(Micadena, ValidChars)
    End Function

    ''' <summary>
    ''' Same replacements and filter as LimpiarCadena, but the allowed set has neither the space nor
    ''' 'º', so 'A/B: x' becomes 'A-B.x'.
    ''' </summary>
    Public Function LimpiarCadenaEx(ByVal Micadena As String) As String

        Micadena = Replace(Micadena, ":", ".")
        Micadena = Replace(Micadena, "/", "-")
        Dim ValidChars As String
        ValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789ñ_-.,()[]@"
        Return FilterString(Micadena, ValidChars)
    End Function

    ''' <summary>
    ''' Keeps digits only, e.g. 'v1.2-3' gives '123'.
    ''' </summary>
    Public Function LimpiarCadenaOnlyNum(ByVal Micadena As String) As String
        Dim ValidChars As String
        ValidChars = "0123456789"
        Return FilterString(Micadena, ValidChars)
    End Function

    ''' <summary>
    ''' Keeps, in order, each character of text that occurs anywhere in ValidChars; e.g. 'a:b?c'
    ''' filtered to letters gives 'abc'. An empty text gives an empty result.
    ''' </summary>
    Private Function FilterString(ByRef text As String,
     ByRef ValidChars As String) As String

        'PURPOSE: Return a Filtered String based on inputs

        Dim i As Integer
        Dim strTestLetter As String
        Dim myString As String

        myString = ""

        For i = 1 To Len(text)
            strTestLetter = Mid(text, i, 1)
            ' InStr returns the 1-based position of the character, 0 when absent, and the If
            ' treats any non-zero position as True.
            If InStr(ValidChars, strTestLetter) Then
                myString = myString + strTestLetter
            End If
        Next

        FilterString = myString

    End Function

    ''' <summary>
    ''' Reads Titulo from the key that GuardarREG writes. When the key does not exist, OpenSubKey
    ''' yields Nothing, the ValueCount access throws and the catch returns DefaultResult; when the
    ''' key has values but not this one, GetValue returns DefaultResult. A key that exists with no
    ''' values at all gives an empty string.
    ''' </summary>
    Public Function LeerREG(ByVal Titulo As String, Optional ByRef DefaultResult As String = "1", Optional ByRef SubCarpeta As String = "") As String
        Try
            Dim OutPut As String = ""
            Dim Var_Temp As Microsoft.Win32.RegistryKey
            Dim Var_Leer As Microsoft.Win32.RegistryKey
            If Not SubCarpeta = String.Empty Then SubCarpeta = "\" & SubCarpeta
            Dim Reg_SubKey As Microsoft.Win32.RegistryKey
            Reg_SubKey = Microsoft.Win32.Registry.CurrentUser
            Var_Leer = Reg_SubKey.OpenSubKey("Software\Obvitro-Software\" & My.Application.Info.Title & SubCarpeta, True)
            If Not Var_Leer.ValueCount = 0 Then
                Var_Temp = Var_Leer.GetValue("Software\Obvitro-Software\" & My.Application.Info.Title & SubCarpeta)
                OutPut = Var_Leer.GetValue(Titulo, DefaultResult)
                Var_Leer.Close()
                SubCarpeta = ""
            End If
            Return OutPut
        Catch ex As Exception
            SubCarpeta = ""
            D("LeerREG() " & Err.Description & vbCrLf & ex.StackTrace, DebugType.ShowError, 0)
            Return DefaultResult
        End Try
    End Function

    ''' <summary>
    ''' Reads Titulo from any key path under HKEY_CURRENT_USER, falling back to DefaultResult when
    ''' the value is missing; a missing key makes the first member access throw, and the catch also
    ''' returns DefaultResult.
    ''' </summary>
    Public Function LeerREGEx(ByVal Lugar As String, ByVal Titulo As String, Optional ByRef DefaultResult As String = "1") As String    'Lee una clave del registro
        Try
            Dim OutPut As String = ""
            Dim Var_Temp As Microsoft.Win32.RegistryKey
            Dim Var_Leer As Microsoft.Win32.RegistryKey
            Var_Leer = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Lugar, True)
            Var_Temp = Var_Leer.GetValue(Lugar)
            OutPut = Var_Leer.GetValue(Titulo, DefaultResult)
            Var_Leer.Close()
            Return OutPut
        Catch
            D("", DebugType.ShowError, 0)
            Return DefaultResult
        End Try
    End Function

    ''' <summary>
    ''' Maps Environment.OSVersion to a display name by platform, then major and minor version, e.g.
    ''' Win32NT 6.1 gives 'Windows 7' and 5.1 gives 'Windows XP'. A combination with no matching
    ''' case keeps 'Unknown'.
    ''' </summary>
    Public Function GetOSVersion() As String
        D("GetOSVersion Debug. Platform: " & Environment.OSVersion.Platform & ", major: " & Environment.OSVersion.Version.Major & ", minor: " & Environment.OSVersion.Version.Minor, 7)
        Dim Result As String = "Unknown"
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32S
                Result = "Win 3.1"
            Case PlatformID.Win32Windows
                Select Case (Environment.OSVersion.Version.Minor)
                    Case 0
                        Result = "Windows 95"
                    Case 10
                        Result = "Windows 98"
                    Case 90
                        Result = "Winndows ME"
                    Case Else
                        Result = "Unknown"
                End Select
            Case PlatformID.Win32NT
                Select Case (Environment.OSVersion.Version.Major)
                    Case 3
                        Result = "Windows NT 3.51"
                    Case 4
                        Result = "Windows NT 4.0"
                    Case 5
                        Select Case (Environment.OSVersion.Version.Minor)
                            Case 0
                                Result = "Windows 2000"
                            Case 1
                                Result = "Windows XP"
                            Case 2
                                Result = "Windows 2003"
                        End Select
                    Case 6
                        Select Case (Environment.OSVersion.Version.Minor)
                            Case 0
                                Result = "Windows Vista"
                            Case 1
                                Result = "Windows 7"
                            Case 2
                                Result = "Windows 8"
                            Case 3
                                Result = "Windows 8.1"
                        End Select
                    Case 10
                        Select Case (Environment.Version.Minor)
                            Case 0
                                Result = "Windows 10"
                        End Select
                    Case Else
                        Result = "Unknown"
                End Select

            Case PlatformID.WinCE
                Result = "Win CE"
        End Select
        Return (Result)
    End Function

    ''' <summary>
    ''' Decimal multipliers, powers of 1000 unlike the 1024 steps of SetBytes: K(1.5) = 1500, M(1.5)
    ''' = 1500000 and G(1.5) = 1500000000.
    ''' </summary>
    Public Function K(ByVal val As Double) As Double
        Return val * 1000
    End Function

    Public Function M(ByVal val As Double) As Double
        Return val * 1000000
    End Function

    ''' <summary>
    ''' The Double result keeps large products such as G(12) = 12000000000 beyond Integer range
    ''' without overflow.
    ''' </summary>
    Public Function G(ByVal val As Double) As Double
        Return val * 1000000000
    End Function

    ''' <summary>
    ''' Expands {token} placeholders in a template from the given search result and the current
    ''' settings, then appends key options when VLC_Key is long enough. Replacements run one after
    ''' another in the order below, so a value that itself contains a later token gets expanded
    ''' again. Any exception returns an empty string.
    ''' </summary>
    Public Function GetVars(ByVal sPattern As String, ByVal Result As SEARCH_RESULT_PLUS, Optional ByVal VLC_Key As String = "") As String
        ' {crlf} {lf} {cr} {tab} {SAT} {ORBPOS} {POSID} {dev} {freq} {pol} {sr} {mod} {fec} {std} {pilot} {rolloff} {inv} {codemode} {bitrate} {carrier} {snr} {rflevel} {info} {userinfo} {ORBPOS} {lof1} {lof2} {lofsw} {ORBPOS} {curr_dev_name} {curr_dev_id} {date} {ber} {online_info} {net_port} {rec_file} {proto}
        Try
            sPattern = sPattern.Replace("{crlf}", vbCrLf)
            sPattern = sPattern.Replace("{lf}", vbLf)
            sPattern = sPattern.Replace("{cr}", vbCr)
            sPattern = sPattern.Replace("{tab}", vbTab)
            sPattern = sPattern.Replace("{sat}", Result.SatName)
            sPattern = sPattern.Replace("{posid}", Result.SatID)
            sPattern = sPattern.Replace("{dev}", Result.Device)
            sPattern = sPattern.Replace("{freq}", mod_DVBVal.Freq(Result.Freq, False, False))
            sPattern = sPattern.Replace("{pol}", mod_DVBVal.Pol(Result.Pol))
            sPattern = sPattern.Replace("{sr}", mod_DVBVal.SR(Result.SR, False, True))
            sPattern = sPattern.Replace("{mod}", mod_DVBVal.Modulation(Result.ModType, mod_DVBVal.tpFormat.None))
            sPattern = sPattern.Replace("{fec}", mod_DVBVal.FEC(Result.FEC, False))
            sPattern = sPattern.Replace("{std}", mod_DVBVal.StdType(Result.StdType, mod_DVBVal.tpFormat.None))
            sPattern = sPattern.Replace("{pilot}", mod_DVBVal.Pilot(Result.Pilot))
            sPattern = sPattern.Replace("{rolloff}", mod_DVBVal.RollOff(Result.RollOff))
            sPattern = sPattern.Replace("{inv}", mod_DVBVal.SpectralInversion(Result.Inversion))
            sPattern = sPattern.Replace("{codemode}", mod_DVBVal.CodingType(Result.CodingType))
            sPattern = sPattern.Replace("{bitrate}", mod_DVBVal.BitRate(Result.BitRate, False))
            sPattern = sPattern.Replace("{carrier}", mod_DVBVal.CarrierWidth(Result.CW, False))
            sPattern = sPattern.Replace("{snr}", mod_DVBVal.SNR(Result.SNR, False))
            sPattern = sPattern.Replace("{rflevel}", mod_DVBVal.RFLevel(Result.RFLevel, False))
            sPattern = sPattern.Replace("{info}", Result.Info)
            sPattern = sPattern.Replace("{userinfo}", Result.Report_Text)
            sPattern = sPattern.Replace("{orbpos}", Result.OrbPos)
            sPattern = sPattern.Replace("{lof1}", SD.LNB.LOF1)
            sPattern = sPattern.Replace("{lof2}", SD.LNB.LOF2)
            sPattern = sPattern.Replace("{lofsw}", SD.LNB.LOFSW)
            sPattern = sPattern.Replace("{curr_dev_name}", SD.DEVICE.name)
            sPattern = sPattern.Replace("{curr_dev_id}", SD.DEVICE.index)
            sPattern = sPattern.Replace("{date}", GetLocalTimeFromUtcTimestamp(Result.Timestamp, "yyyy-MM-dd HH.mm.ss"))

            sPattern = sPattern.Replace("{ber}", mod_DVBVal.BER(Result.BER, False))
            sPattern = sPattern.Replace("{online_info}", Result.Report_Text)
            sPattern = sPattern.Replace("{net_port}", TS.Network_Port)
            ' Both {net_port} and {udp_port} expand to the same port value.
            sPattern = sPattern.Replace("{udp_port}", TS.Network_Port) ''Para hacerte la vida mas fácil
            sPattern = sPattern.Replace("{rec_file}", TS.RecFile)
            sPattern = sPattern.Replace("{data_folder}", SD.PATH.WorkDir)
            ' When the SID is -1, the whole '--program={sid}' fragment is removed first, so the
            ' command line does not get '--program=-1'; any other {sid} is still replaced by -1 on
            ' the next line.
            If SD.CHANNEL.SID = -1 Then sPattern = sPattern.Replace("--program={sid}", "") ' Avoid the full change
            sPattern = sPattern.Replace("{sid}", SD.CHANNEL.SID)
            ' Double quotes are removed from the service name and provider so the text can sit
            ' inside a quoted command-line argument without ending it early.
            sPattern = sPattern.Replace("{srvname}", Replace(SD.CHANNEL.ServName, """", ""))
            sPattern = sPattern.Replace("{srvprov}", Replace(SD.CHANNEL.ServProv, """", ""))
            sPattern = sPattern.Replace("{pmt_pid}", SD.CHANNEL.PMT_PID)
            sPattern = sPattern.Replace("{tid}", SD.CHANNEL.TID)

            Dim oProto As String
            ' Proto 0 selects 'tcp'; any other value gives 'udp'.
            If Proto = 0 Then oProto = "tcp" Else oProto = "udp"
            sPattern = sPattern.Replace("{proto}", oProto)
            ' The key must have at least 12 characters before cleanup; spaces, hyphens and CRLFs
            ' are then removed and it is upper-cased. Example: '11-22-33-44-55-66' (17 characters)
            ' cleans to '112233445566', 12 characters, so that same key is appended for both
            ' options. CSA_Key is set only when this length test passes, while CSA_Mode is set on
            ' every path; a cleaned length other than 12, 16 or 32 appends nothing.
            If VLC_Key.Length >= 12 Then
                Dim mKEy As String = VLC_Key : mKEy = mKEy.Replace(" ", "") : mKEy = mKEy.Replace("-", "") : mKEy = mKEy.Replace(vbCrLf, "") : mKEy = mKEy.ToUpper
                CSA_Key = mKEy
                If mKEy.Length = 12 Then
                    CSA_Mode = "BISS-1"
                    sPattern = sPattern & " --ts-csa-ck=" & mKEy & " --ts-csa2-ck=" & mKEy
                ElseIf mKEy.Length = 16 Then
                    CSA_Mode = "BISS-E"
                    sPattern = sPattern & " --ts-csa-ck=" & mKEy & " --ts-csa2-ck=" & mKEy
                ElseIf mKEy.Length = 32 Then
                    ' A 32-character key is split into its first 16 and last 16 characters, one
                    ' for each option.
                    CSA_Mode = "DCW"
                    Dim mKEy1 As String = mKEy.Substring(0, 16)
                    Dim mKEy2 As String = mKEy.Substring(16, 16)
                    sPattern = sPattern & " --ts-csa-ck=" & mKEy1 & " --ts-csa2-ck=" & mKEy2
                Else
                    CSA_Mode = "NO_SET"
                End If
            Else
                CSA_Mode = "NO_SET"
            End If
            Return sPattern
        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Restores size, position and window state saved by SaveFormPosition from the frmName section
    ''' of IniConfig. Saved sizes under 100 px fall back to the form's current size. The allowed
    ''' range spans all screens: left may run half a form width beyond the leftmost and rightmost
    ''' edges and top down to half a form height above the lowest bottom edge, so at least half the
    ''' form stays on the desktop. Any exception returns False.
    ''' </summary>
    Public Function LoadFormPosition(frmName As String, ByRef frm As Form, Optional parent As Form = Nothing) As Boolean
        Try
            D("frmName: " & frmName & ", frm H " & frm.Height & ", frm W: " & frm.Width & _
                  ", frm Top: " & frm.Top & ", frm Left: " & frm.Left)
            Dim t As Integer = CInt(IniConfig.GetKeyValue(frmName, "Top", -1))
            Dim l As Integer = CInt(IniConfig.GetKeyValue(frmName, "Left", -1))
            Dim h As Integer = CInt(IniConfig.GetKeyValue(frmName, "Height", frm.Height))
            Dim w As Integer = CInt(IniConfig.GetKeyValue(frmName, "Width", frm.Width))
            Dim state As Integer = CInt(IniConfig.GetKeyValue(frmName, "State", frm.WindowState))
            If w < 100 Then w = frm.Width
            If h < 100 Then h = frm.Height
            ' These limits start at 0, so the range always includes the origin. With one 1920x1080
            ' screen at 0,0 and an 800x600 form, left may run from -400 to 1520 and top from 0 to
            ' 780.
            Dim minLeft, maxLeft, minTop, maxTop As Integer
            For Each scrn As Screen In Screen.AllScreens
                D(scrn.DeviceName & " ->> WorkingArea: H: " & scrn.WorkingArea.Size.Height & ", W: " &
                      scrn.WorkingArea.Size.Width & ", left: " & scrn.WorkingArea.Left & ", top: " &
                      scrn.WorkingArea.Top & ", Bounds: height: " & scrn.Bounds.Size.Height & ", width: " &
                      scrn.Bounds.Size.Width & ", left: " & scrn.Bounds.Left & ", top: " & scrn.Bounds.Top &
                      ", right: " & scrn.Bounds.Right & ", bottom: " & scrn.Bounds.Bottom)
                If scrn.Bounds.Left < minLeft Then minLeft = scrn.Bounds.Left
                If scrn.Bounds.Right > maxLeft Then maxLeft = scrn.Bounds.Right
                If scrn.Bounds.Top < minTop Then minTop = scrn.Bounds.Top
                If scrn.Bounds.Bottom > maxTop Then maxTop = scrn.Bounds.Bottom
            Next
            minLeft = CInt(minLeft - w / 2)
            maxLeft = CInt(maxLeft - w / 2)
            maxTop = CInt(maxTop - h / 2)
            D("minLeft: " & minLeft & ", maxLeft: " & maxLeft & ", minTop: " & minTop & ", maxTop: " & maxTop)
            frm.Width = w
            frm.Height = h
            ' A stored -1 means no saved position and centers the form. CenterForm sets both
            ' coordinates, so a -1 Top later discards the restored Left, while a -1 Left is
            ' followed by the saved Top.
            If l = -1 Then
                CenterForm(frm, parent)
            ElseIf l < minLeft Then
                l = minLeft
                frm.Left = l
            ElseIf l > maxLeft Then
                l = maxLeft
                frm.Left = l
            Else
                frm.Left = l
            End If
            If t = -1 Then
                CenterForm(frm, parent)
            ElseIf t < minTop Then
                t = minTop
                frm.Top = t
            ElseIf t > maxTop Then
                t = maxTop
                frm.Top = t
            Else
                frm.Top = t
            End If
            ' The stored integer is cast straight to FormWindowState, where 0 is Normal, 1
            ' Minimized and 2 Maximized.
            frm.WindowState = CType(state, System.Windows.Forms.FormWindowState)
            Return True
        Catch ex As Exception
            D("Crash: " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes state, left and top on every call but height and width only in Normal state, so a
    ''' maximized or minimized window keeps the last normal size for LoadFormPosition. A minimized
    ''' form reports far off-screen coordinates, which LoadFormPosition pulls back into range.
    ''' </summary>
    Public Function SaveFormPosition(frmName As String, frm As Form) As Boolean
        Try
            D("frmName: " & frmName & ", left: " & frm.Left & ", top: " & frm.Top & ", h: " & frm.Height & ", w: " & frm.Width)
            IniConfig.SetKeyValue(frmName, "State", frm.WindowState, "")
            IniConfig.SetKeyValue(frmName, "Left", frm.Left, "")
            IniConfig.SetKeyValue(frmName, "Top", frm.Top, "")
            If frm.WindowState = FormWindowState.Normal Then
                IniConfig.SetKeyValue(frmName, "Height", frm.Height, "")
                IniConfig.SetKeyValue(frmName, "Width", frm.Width, "")
            End If
            Return True
        Catch ex As Exception
            D("Crash: " & ex.Message)
            Return False
        End Try
    End Function

    ' Centers a form on the screen associated to a parent control. 
    ' If the parent is not supplied or nothing, the current screen is used.
    Public Sub CenterForm(frm As Form, Optional parent As Form = Nothing)
        D("CenterForm")
        Dim boundary As Rectangle
        If Not parent Is Nothing Then
            boundary = parent.RectangleToScreen(parent.ClientRectangle)
        Else
            ' Without a parent, the screen holding the form's top-left corner is used, measured by
            ' its working area, which excludes the taskbar. With a parent, its client area in
            ' screen coordinates is used, so the title bar and borders are left out.
            boundary = Screen.FromPoint(frm.Location).WorkingArea
        End If
        ' Integer division splits the spare space evenly: a 1920-wide area at 0 and an 800-wide
        ' form give left = 0 + 1120 \ 2 = 560. A form larger than the area gets a negative offset
        ' and overhangs both sides equally.
        Dim left As Integer = boundary.Left + (boundary.Width - frm.Width) \ 2
        Dim top As Integer = boundary.Top + (boundary.Height - frm.Height) \ 2
        frm.Location = New Point(left, top)
    End Sub
End Module
