' Exposes shared program state as public module fields: one stream object, the current signal
' readings, scan flags, satellite and receiver settings, window positions, folder paths and
' several lists. A VB module's members are shared, so every caller reads and writes the same
' single copy. Field initializers run once, when the module is first accessed. SignalDataStrc
' groups the signal figures into one value, which is held in SignalData.
Imports ZedGraph
Imports System.Threading
Imports EasyBlindScan.ScanRanges
Imports System.Threading.Thread
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Math
Imports System.IO
Imports System.Timers

Module mod_Public

    ''' <summary>
    ''' The path begins with a backslash, so it can be appended directly to a folder path without
    ''' adding a separator.
    ''' </summary>
    Public Const Driver As String = "\StreamReader.dll"
    ''' <summary>
    ''' One instance is created when the module is first accessed and then reused by every caller.
    ''' </summary>
    Public myDVBStream As New cls_DVBStream
    ''' <summary>
    ''' SignalDataStrc is a value type, so a local copy of SignalData does not change the shared
    ''' value; assign back to SignalData or write through it directly.
    ''' </summary>
    Public SignalData As New SignalDataStrc
    Public MinCW As Long = 4
    Public bOTFS As Boolean = False
    Public bAutoScroll As Boolean = False
    Public bSounds As Boolean = False
    ''' <summary>
    ''' The field is declared Integer, but its initializer is False, which VB converts to 0.
    ''' </summary>
    Public BLScanEngine As Integer = False
    Public InfoFormat_INI As String = String.Empty
    Public BLScan_Busy As Boolean = False
    Public LoadTP_Busy As Boolean = False
    Public AccurateRFScan As Boolean = False
    Public CreateGraph As Boolean = True
    Public ResultSI_Public As SEARCH_RESULT_PLUS

    Public pFreqStart As Long = 0
    Public pFreqStop As Long = 0

    Public OTFS_Val As Decimal
    Public OTFS_Inc As Decimal
    Public OTFS_Str As Decimal
    Public LineWidth As Decimal

    Public BLScanStatus As Integer
    Public pSatName As String
    Public pSatID As String
    Public pSatOrb As String
    Public pLOF1 As UInt32
    Public pLOF2 As UInt32
    Public pLOFSW As UInt32
    Public pLOFCorrection As Integer

    Public b22khz As Boolean
    Public LnbConfig As ULong
    Public LNBMode As Integer

    ''' <summary>
    ''' These start at -1 rather than the default 0, so a first real assignment of 0 can be told
    ''' apart from never having been set.
    ''' </summary>
    Public Diseqc_port As Integer = -1
    Public curr_band As Integer = -1
    Public curr_pol As Integer = -1

    ''' <summary>
    ''' These are fields, not constants, so their starting values can be reassigned at run time.
    ''' </summary>
    Public IF_START As ULong = 950
    Public IF_STOP As ULong = 2150
    Public LNB_MID As ULong = 6000
    Public SWITCH_BANDSTACKED As ULong = 21000
    ''' <summary>
    ''' There is no As clause, so the field is typed Object and holds a boxed 23000; arithmetic on
    ''' it uses late-bound conversion.
    ''' </summary>
    Public MAX_FREQ = 23000
    Public DiseqcMode As Integer = 0


    Public LimitToHorizont As Boolean
    Public LimitToMotorLimits As Boolean
    Public EastLimit As Integer
    Public WestLimit As Integer
    Public USALSmode As Boolean
    Public myLong As Double
    Public myLat As Double
    Public SA_TAB_Mode As Integer
    Public Proto As Integer
    Public HTMLCode As String
    ''' <summary>
    ''' Stopwatch fields declared without New stay Nothing until assigned, so calling Start or
    ''' reading Elapsed before then throws.
    ''' </summary>
    Public cronoDbg As Stopwatch
    Public CronoElapsed As Long
    Public bCrono As Boolean

    Public CheckForUpdates As Boolean
    Public Updater_StableOnly As UInt32
    Public BLArguments As String
    Public LastProfile As String
    Public IniFile As String
    Public exePath As String
    Public exeArgum As String
    Public exeON As String

    Public TPNewClr As System.Drawing.Color
    Public TPOldClr As System.Drawing.Color
    Public TPBackColor As System.Drawing.Color
    Public SF1H_color As System.Drawing.Color
    Public SF24H_color As System.Drawing.Color
    Public LastSatID As Integer
    Public HTMLCodeReports As String
    Public fAnalyzerTop As Integer
    Public fAnalyzerLeft As Integer
    Public fPositionerTop As Integer
    Public fPositionerLeft As Integer
    Public fMultiSatTop As Integer
    Public fMultiSatLeft As Integer
    Public fMultiSatW As Integer
    Public fMultiSatH As Integer
    Public fAnalyzerW As Integer
    Public fAnalyzerH As Integer

    Public Icnt As Long
    Public Tiempo As String
    Public TempTab As TabPage
    Public inp As String
    Public Hnlblscan As IntPtr
    Public temporizador As Stopwatch
    Public TempString As String
    Public dUmbral As Integer
    Public LastProfileItem As Integer

    ''' <summary>
    ''' ArrayList stores Object, so each item read back needs a cast to its real type.
    ''' </summary>
    Public CityListLat As Collections.ArrayList = New ArrayList
    Public CitylistLong As Collections.ArrayList = New ArrayList
    Public IniArray As cls_cIniArray = New cls_cIniArray
    ''' <summary>
    ''' Int16 caps the count at 32767.
    ''' </summary>
    Public ItemsSeleccionados As Int16 = 0
    Public RutasArray As Collections.ArrayList = New ArrayList
    Public InstDetect As Collections.ArrayList = New ArrayList

    Public RutaProfiles As String = String.Empty
    Public RutaRanges As String = String.Empty
    Public RutaSoftware As String = String.Empty
    Public RutaConfig As String = String.Empty
    Public RutaTransponders As String = String.Empty
    Public RutaUpdater As String = String.Empty
    Public RutaReports As String = String.Empty
    Public iGetReportItemCount As Integer = 0
    Public DebugAll As Boolean = False
    Public FullLogData As String = String.Empty
    Public EnableBLScanBtn As Boolean
    Public ExitCode As Integer = 0
    Public SignalInfoUpd As Boolean

    Public SatList As Collections.ArrayList = New ArrayList
    Public TranspondersCount As Integer = 0

    Public fAnalyzerRefresh As Boolean = False
    Public SatListFormat As String = ""
    Public ProBERStyle As Boolean = False
    Public DemoMsg As String = "Sorry, only available on the registered version."
    Public ShowTSAnalyzer As Boolean = True
    Public ShowSignalMonitor As Boolean = True
    Public sData As String = String.Empty
    Public sTime As String = "0s"
    Public ReportExitCode As String = String.Empty
    Public ShowStatusInfo As Boolean = False

    Public iLastItemScanned As Integer = 0
    Public iScanItem As Integer = 0
    Public bStopMltScan As Boolean = False
    Public ReportFiles As Collections.ArrayList = New ArrayList
    Public GlobalProfiles As Collections.ArrayList = New ArrayList
    Public LostFocusForSave As Boolean = False

    ''' <summary>
    ''' An upper bound of 4 gives five elements, indexed 0 through 4.
    ''' </summary>
    Public TipShow(4) As Boolean
    Public ItemLst As Integer = 0
    Public ItemLstVal As Integer = 0


    Public ToSatFeeds As Boolean = True

    Public DevNameON As String = String.Empty
    Public DevIDON As Integer = -1
    Public DeviceArray As Collections.ArrayList = New Collections.ArrayList

    Public DevID_ForVLC As Integer = -1

    Public LastUsedDISEQCmd As Collections.ArrayList = New Collections.ArrayList
    ''' <summary>
    ''' Any SyncLock that protects the same data must use this one shared instance, or the blocks
    ''' will not exclude each other.
    ''' </summary>
    Public objLock As Object = New Object

    ''' <summary>
    ''' Declared without a value, so it is Nothing until a Mutex is assigned.
    ''' </summary>
    Public mutexSignal As Mutex

End Module
''' <summary>
''' Holds the flags and the figures from one signal reading, so they can be stored and passed around
''' together as a single value.
''' </summary>
Public Structure SignalDataStrc
    Public GetSignalInfo_control As Boolean
    Public GetSignalInfoIsOK As Boolean
    Public GetSignalExIsOK As Boolean
    Public StatisticIsOK As Boolean
    Public GetSignalInfoStatus As Boolean
    Public GetSignalExStatus As Boolean
    Public StatisticStatus As Boolean

    Public Quality As Integer
    Public Strength As Integer
    Public Statistic As Single
    Public Present As Boolean
    Public Lock As Boolean
    Public SNR As Single
    Public IsSetChannel As Boolean
    Public IsSetPIDFilter As Boolean
    Public IsAnalyzerVisible As Boolean
    Public CurrentFreq As Integer
    Public CurrentPol As Integer

End Structure
