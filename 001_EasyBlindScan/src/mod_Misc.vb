Module mod_Misc

    ''' <summary>
    ''' Registry access for the licence mail/password (fBuy) and the data folder (fOptions).
    ''' </summary>
    Public regedit As New mod_IO.IO_REGEDIT

    ''' <summary>
    ''' Tells the user that the feature is for the registered version only.
    ''' </summary>
    Public Sub ShowMSG()
        MessageBox.Show(DemoMsg, "EBSpro", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module

''' <summary>
''' States of the main scan in BLScanStatus, as fMultiSat waits on them.
''' </summary>
Public Enum BLScanStates
    Idle
    ScanDone
    DiseqcScanning
    ReachNowPort
    Stopped
End Enum

''' <summary>
''' SD.MISC.Weather_Unit: Celsius, Fahrenheit, Kelvin.
''' </summary>
Public Enum WeatherUnit
    C
    F
    K
End Enum

''' <summary>
''' One SatFeeds report near a transponder; a list of them goes in Report_Data.
''' </summary>
Public Class SF_ReportsData
    Public ReportText As String
    Public ReportURL As String
    Public ReportUser As String
    Public ReportType As Integer
    Public ReportElapsedTime As Long
End Class

Namespace Global.Logging

    ''' <summary>
    ''' The DiSEqC/USALS log, written through the program's debug output D.
    ''' </summary>
    Public Class DebugLog

        Public Enum LogLevel
            Info
            [Error]
        End Enum

        Public Shared Sub SetDebugLog(ByVal msg As String, ByVal level As LogLevel)
            EasyBlindScan.mod_funcs.D(msg, If(level = LogLevel.Error, EasyBlindScan.mod_funcs.DebugType.ShowError, EasyBlindScan.mod_funcs.DebugType.ShowDate))
        End Sub

    End Class

End Namespace
