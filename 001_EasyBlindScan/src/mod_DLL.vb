Imports System.Runtime.InteropServices

''' <summary>
''' Binding of the tuner driver StreamReader.dll. Frequencies and LOFs are in kHz, symbol rates in
''' symbols/s (BLScanEx's minimum SR in kS/s); SignalInfo reports the IF in kHz.
''' </summary>
Public Module mod_DLL

    ''' <summary>
    ''' GetCaps bits (fDevInfo lists them all).
    ''' </summary>
    Public Enum CAPS As Integer
        CAPS_GETMAC = &H4
        CAPS_BLSCAN = &H200
        CAPS_IQSCAN = &H400
        CAPS_MISSEL = &H800
        CAPS_SIGNALINFO = &H2000
        CAPS_PLSSEL = &H40000
    End Enum

    <StructLayout(LayoutKind.Sequential)> Public Structure MacAddress
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)>
        Public MacFxd() As Byte
    End Structure

    ''' <summary>
    ''' I and Q bytes interleaved, up to 512 points.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure IQStruc
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1024)>
        Public IQArray() As Byte
    End Structure

    ''' <summary>
    ''' Called on the driver's thread with len bytes of whole 188-byte packets.
    ''' </summary>
    Public Delegate Sub TSCallBackPID(ByVal buf As IntPtr, ByVal len As Integer)

    Public Declare Auto Function GetDeviceName Lib "\StreamReader.dll" (ByVal index As Integer, ByVal name As System.Text.StringBuilder, ByVal size As Integer, ByRef type As Integer) As Boolean
    Public Declare Auto Function StartDVBEx Lib "\StreamReader.dll" (ByVal index As Integer) As Boolean
    Public Declare Auto Function StopDVB Lib "\StreamReader.dll" () As Boolean
    Public Declare Auto Function GetCaps Lib "\StreamReader.dll" () As Integer
    Public Declare Auto Function GetMAC Lib "\StreamReader.dll" (ByRef mac As MacAddress) As Boolean
    Public Declare Auto Function MISSel Lib "\StreamReader.dll" (ByVal enable As Boolean, ByVal isi As Integer, ByVal mask As Integer) As Boolean
    Public Declare Auto Function PLSSel Lib "\StreamReader.dll" (ByVal mode As Integer, ByVal code As Integer) As Boolean
    Public Declare Auto Function BLScanEx Lib "\StreamReader.dll" (ByVal freq As UInteger, ByVal range As Double, ByVal pol As UInteger, ByVal lof1 As Integer, ByVal lof2 As Integer, ByVal lofsw As Integer, ByVal minSR As Double, ByVal std As UInteger, ByRef res As SEARCH_RESULT) As Boolean
    Public Declare Auto Function SetChannelEx Lib "\StreamReader.dll" (ByVal freq As UInteger, ByVal sr As Integer, ByVal pol As Integer, ByVal fec As Integer, ByVal lof1 As Integer, ByVal lof2 As Integer, ByVal lofsw As Integer, ByVal modType As Integer) As Boolean
    Public Declare Auto Function SetChannelExEx Lib "\StreamReader.dll" (ByVal freq As UInteger, ByVal sr As Integer, ByVal pol As Integer, ByVal fec As Integer, ByVal lof1 As Integer, ByVal lof2 As Integer, ByVal lofsw As Integer, ByVal modType As Integer, ByVal inv As Integer, ByVal pilot As Integer, ByVal rolloff As Integer) As Boolean
    Public Declare Auto Function SignalInfo Lib "\StreamReader.dll" (ByRef res As SEARCH_RESULT) As Boolean
    Public Declare Auto Function SetFilter Lib "\StreamReader.dll" (ByVal pid As Integer, ByVal lpFunc As TSCallBackPID, ByVal type As Integer, ByVal param As Integer, ByRef lpFilter_num As UInteger) As Boolean
    Public Declare Auto Function DelFilter Lib "\StreamReader.dll" (ByVal filter_num As UInteger) As Boolean
    Public Declare Auto Function IQScan Lib "\StreamReader.dll" (ByVal input As Integer, ByRef iq As IQStruc, ByVal points As Integer) As Boolean

    ''' <summary>
    ''' Lists the driver's tuners in SD.DEVICES and opens the one at index as SD.DEVICE.
    ''' </summary>
    Public Function StartDevice(Optional ByVal index As Integer = 0) As Boolean
        SD.DEVICES = New List(Of ClsDevice)
        Dim name As New System.Text.StringBuilder(256)
        Dim type As Integer
        Do While GetDeviceName(SD.DEVICES.Count, name, name.Capacity, type)
            SD.DEVICES.Add(New ClsDevice With {.index = SD.DEVICES.Count, .name = name.ToString(), .type = type})
        Loop
        If index < 0 Or index >= SD.DEVICES.Count Then Return False
        SD.DEVICE = SD.DEVICES(index)
        SD.SIGNAL.UpTime = New Stopwatch
        SD.DEVICE.isOn = StartDVBEx(index)
        D("StartDevice: " & SD.DEVICE.name & " = " & SD.DEVICE.isOn, DebugType.ShowDate)
        Return SD.DEVICE.isOn
    End Function

    ''' <summary>
    ''' Keeps the LNB switching state (band, voltage, 22 kHz tone) for the frequency about to be
    ''' tuned, choosing the band as GetLOF does.
    ''' </summary>
    Public Sub MultiSwSetup(ByVal freq As UInt32, ByVal pol As Integer)
        curr_band = If(SD.LNB.LOFSW <> 0 And SD.LNB.LOFSW <> K(RO.LNB_STK) And freq >= SD.LNB.LOFSW, 1, 0)
        curr_pol = pol
        b22khz = (curr_band = 1)
    End Sub

End Module
