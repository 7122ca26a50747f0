' Shows a device-information form. Loading fills a list view with one row per capability bit
' reported by mod_DLL.GetCaps, each row marked supported or not through its image index, and adds
' a MAC address row. It then pulls the lines describing the current tuner out of streamreader.log
' and appends the product name and version of Streamreader.dll. LoadDevInfo drives all of this and
' can be rerun because it clears the list first. Any exception during loading replaces the tuner
' text with the exception message.
Option Explicit On

Public Class fDevInfo
    Dim lastKey As Keys

    ''' <summary>
    ''' Escape closes the form and returns True so the key goes no further. Every other key is
    ''' recorded and then passed to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        lastKey = keyData
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Pads values below 16 with a leading "0" so every byte gives two digits. For example, 10
    ''' becomes "0" + "a", shown as "0A", and 171 becomes "AB".
    ''' </summary>
    Public Function GetInHex(ByVal myByte As Byte) As String
        Dim s As String = String.Empty
        If myByte < 16 Then
            s = CStr(0)
        End If
        s += myByte.ToString("x")
        Return s.ToUpper()
    End Function

    Public Sub LoadDevInfo()
        Try
            lstCaps.Items.Clear()
            lbl_devname.Text = SD.DEVICE.name + " (ID: " + CStr(SD.DEVICE.index) + ", TYPE: " + CStr(SD.DEVICE.type) + ")"
            ' Each row ANDs a fresh GetCaps result with one bit mask. The result is either the
            ' bit's own value or zero, and AddCapabilityItem reduces it to an image index of 1 or
            ' 0.
            AddCapabilityItem("BLScan (Full control blind scan engine)", mod_DLL.GetCaps() And &H200)
            AddCapabilityItem("BLScan2 (Limited blind scan control engine)", mod_DLL.GetCaps() And &H20000)
            AddCapabilityItem("RFScan (RFScan for DVB-S/2 devices)", mod_DLL.GetCaps() And &H100)
            AddCapabilityItem("RFScan2 (RFScan for DVB-T/2 devices)", mod_DLL.GetCaps() And &H10000)
            AddCapabilityItem("IQScan (IQScan - In-phase / quadrature scan)", mod_DLL.GetCaps() And &H400)
            AddCapabilityItem("SigInfo (Signal info for DVB-S/2)", mod_DLL.GetCaps() And &H2000)
            AddCapabilityItem("SigInfo2 (Signal info for DVB-T/2)", mod_DLL.GetCaps() And &H4000)
            AddCapabilityItem("MISSEL (Multiple Input Stream selection)", mod_DLL.GetCaps() And &H800)
            AddCapabilityItem("SignalEx (BER & SNR)", mod_DLL.GetCaps() And &H8)
            AddCapabilityItem("RC (Remote control support)", mod_DLL.GetCaps() And &H2)
            AddCapabilityItem("GetMac (Get MAC address)", mod_DLL.GetCaps() And &H4)
            AddCapabilityItem("EEPROM (EEPROM)", mod_DLL.GetCaps() And &H1000)
            AddCapabilityItem("BITFLT (BitFlt)", mod_DLL.GetCaps() And &H1)
            AddCapabilityItem("DiSEqC 1.0 (classic diseqc)", mod_DLL.GetCaps() And &H20)
            AddCapabilityItem("DiSEqC 1.x (Positioner, DiSEqC 1.1, ..)", mod_DLL.GetCaps() And &H40)
            AddCapabilityItem("DiSEqC 2.x (bi-direccional positioner, DiSEqC 2.1, ..)", mod_DLL.GetCaps() And &H80)
            Dim macTxt As String = String.Empty
            ' With the GetMac bit (&H4) set, the row is always marked supported, even if reading
            ' the MAC fails and zeros are shown. Without that bit, the row has empty address text
            ' and image 0.
            If (mod_DLL.GetCaps() And &H4) <> 0 Then
                Dim mac As mod_DLL.MacAddress = New mod_DLL.MacAddress()
                If mod_DLL.GetMAC(mac) Then
                    ' Joins the six bytes of MacFxd with hyphens, each byte written as two hex
                    ' digits by GetInHex.
                    macTxt = GetInHex(mac.MacFxd(0)) + "-" + GetInHex(mac.MacFxd(1)) + "-" + GetInHex(mac.MacFxd(2)) + "-" + GetInHex(mac.MacFxd(3)) + "-" + GetInHex(mac.MacFxd(4)) + "-" + GetInHex(mac.MacFxd(5))
                Else
                    macTxt = "00-00-00-00-00-00"
                End If

                AddCapabilityItem("MAC address: " & macTxt.ToUpper(), 1)
            Else
                AddCapabilityItem("MAC address: " & macTxt, 0)
            End If
            AddCapabilityItem("PLSSEL (PL Scrambling)", mod_DLL.GetCaps() And &H40000)
            AddCapabilityItem("BBFrame (base-band frames)", mod_DLL.GetCaps() And &H100000)
            AddCapabilityItem("ModSel (Modulation/Coding selection)", mod_DLL.GetCaps() And &H200000)
            AddCapabilityItem("ModInv (Frame modcodes detect. for DVB-S2 transponders)", mod_DLL.GetCaps() And &H400000)
            AddCapabilityItem("FFTScan (Alternative RF scan method)", mod_DLL.GetCaps() And &H2000000)

            Dim out As String = String.Empty
            ' The version line is appended whether or not the log gave results. This is why the
            ' fallback text ends with a line break.
            If GetDevInfoFromLog(out) Then
                lbl_tunerinfo.Text = out
            Else
                lbl_tunerinfo.Text = "Unavailable" & vbCrLf
            End If

            ' If the DLL is missing or unreadable, the exception lands in the Catch below and the
            ' label shows only the error message.
            Dim myFVI As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\Streamreader.dll")
            lbl_tunerinfo.Text += "* " + myFVI.ProductName + " v" + myFVI.ProductVersion
        Catch ex As Exception
            lbl_tunerinfo.Text = ex.Message
        End Try
    End Sub

    Private Sub fDevInfo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LoadDevInfo()
    End Sub

    ''' <summary>
    ''' Any positive mask result maps to image 1 and zero maps to image 0. For example, a result of
    ''' &amp;H200 (512) gives 1. The item's own text is blank and the caption goes into the first
    ''' subitem, so the first column carries only the icon.
    ''' </summary>
    Sub AddCapabilityItem(ByVal caps As String, ByVal supported As Long)
        If supported > 0 Then
            supported = 1
        Else
            supported = 0
        End If
        Dim lvi As Windows.Forms.ListViewItem = New Windows.Forms.ListViewItem()
        lvi.Text = ""
        lvi.SubItems.Add(caps)
        lvi.ImageIndex = CInt(supported)
        lstCaps.Items.Add(lvi)
    End Sub

    Private Function GetDevInfoFromLog(ByRef out As String) As Boolean
        Try
            ' Returns False when the log file is absent, and LoadDevInfo then shows "Unavailable".
            If IO.File.Exists(SD.PATH.Software + "streamreader.log") Then
                Dim found As Boolean = False
                Dim inputFile As System.IO.StreamReader
                inputFile = My.Computer.FileSystem.OpenTextFileReader(SD.PATH.Software + "streamreader.log", System.Text.Encoding.Default)
                Dim sText As String = String.Empty
                Dim sResult As String = String.Empty
                sText = inputFile.ReadToEnd
                inputFile.Close()
                Dim needle As String = "Tuner filter: " + SD.DEVICE.name
                ' Uses the last mention of this device, so the most recent run is reported. If the
                ' needle is absent, LastIndexOf gives -1 and Substring throws. The same happens
                ' when the match is fewer than 23 characters from the start. Either way, the Catch
                ' returns False.
                Dim startIndex = sText.LastIndexOf(needle)
                Dim s = sText.Substring(startIndex - 23).Split(System.Environment.NewLine)
                ' Collecting starts at a line naming this device's tuner filter and stops for good
                ' at the first line containing "StopDVB". Only lines with one of the five keywords
                ' are kept.
                For i = 0 To s.Length - 1
                    If s(i).Contains("Tuner filter: " + SD.DEVICE.name) Then
                        found = True
                    ElseIf s(i).Contains("StopDVB") Then
                        found = False
                        Exit For
                    End If

                    If found AndAlso (s(i).Contains("Tuner filter:") Or
                        s(i).Contains("Capture filter:") Or
                        s(i).Contains("Tuner IC:") Or
                        s(i).Contains("Frontend/demod IC:") Or
                        s(i).Contains("temperature")) Then
                        ' Splits into at most four parts and keeps the fourth, which is everything
                        ' after the third space. A line with fewer than three spaces makes ss(3)
                        ' throw, and the function returns False.
                        Dim ss = Split(s(i).Replace(System.Environment.NewLine, ""), " ", 4)
                        sResult += "* " + ss(3) + System.Environment.NewLine
                    End If
                Next
                ' Trim drops the final line break. The result is True even when no line matched
                ' and out is empty.
                out = Trim(sResult)
                Return (True)
            Else
                Return (False)
            End If
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Reads line by line and begins at the first mention of the device rather than the last. It
    ''' keeps text after the first space only and prefixes each kept line with "- ".
    ''' </summary>
    Private Function GetDevInfoFromLogOld(ByRef out As String) As Boolean
        Try
            If IO.File.Exists(SD.PATH.Software + "streamreader.log") Then
                Dim numberTunerLines As Integer = 5
                Dim loopId As Integer = 0
                Dim found As Boolean = False
                Dim inputFile As System.IO.StreamReader
                inputFile = My.Computer.FileSystem.OpenTextFileReader(SD.PATH.Software + "streamreader.log")
                Dim sText As String = String.Empty
                Dim sResult As String = String.Empty
                Do Until sText Is Nothing
                    sText = inputFile.ReadLine
                    If sText IsNot Nothing Then
                        If sText.Contains("Tuner filter: " + SD.DEVICE.name) Then
                            found = True
                        End If
                        If found Then
                            If sText.Contains("Tuner filter:") Or
                            sText.Contains("Capture filter:") Or
                            sText.Contains("Tuner IC:") Or
                            sText.Contains("Frontend/demod IC:") Then
                                Dim s = Split(sText, " ", 2)
                                sResult += "- " + s(1) + vbCrLf
                            End If

                            ' Every line from the match onward is counted, whether or not it
                            ' matched a keyword. Once five lines are counted, reading stops.
                            loopId += 1
                            If loopId = numberTunerLines Then Exit Do
                        End If
                    End If
                Loop
                inputFile.Close()
                out = Trim(sResult)
                Return (True)
            Else
                Return (False)
            End If
        Catch ex As System.Exception
            Console.WriteLine(ex.Message)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Reloading is safe because LoadDevInfo clears the capability list before adding rows.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs)
        LoadDevInfo()
    End Sub

    Private Sub fDevInfo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub
End Class
