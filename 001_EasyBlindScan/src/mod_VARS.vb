' Holds the program-wide state as public module members, which any code in the project can use
' without qualification. The structures and enums describe profiles, the LNB, the rotor, the
' tuner, the signal, the search results and the settings. MainData gathers one of each, and a
' single instance of it lives in SD. Alongside are loose globals, the cls_DVBStream and TSAnalyzer
' instances created when the module initialises, unassigned LibVLC player objects, and shared lock
' objects for code that runs on several threads. The only method is ClsDevice.ToString.
Imports System.Windows.Forms
Imports LibVLCSharp.Shared

Public Module mod_VARS

#Region "DATA CLASS BUILDER"

    Public Structure Profile
        Public NAME As String
        Public SATID As String
        Public SATNAME As String
        Public SATORB As String
        Public ProfileID As Int64
    End Structure

    ''' <summary>
    ''' Every member has an explicit value, so inserting a new member leaves the numbers of the
    ''' existing ones unchanged.
    ''' </summary>
    Public Enum LNBType
        Custom = 0
        KU_Linear = 1
        KU_Circular = 2
        C_Band = 3
        DirectTV = 4
        C_BandStack = 5
        KU_LO_BandStack = 6
        KU_HI_BandStack = 7
        L_Band = 8
        KA_Band = 9
        KA_Band_Inverto = 10
    End Enum

    Public Enum Enum22KHz
        OFF_22 = 0
        ON_22 = 1
        AUTO_22 = 2
    End Enum

    ''' <summary>
    ''' A fresh LNB has every integer at 0, which gives TYPE the value Custom and TONE_22KHZ the
    ''' value OFF_22. A zeroed LNB therefore reads as a custom LNB with the tone off, not as an
    ''' unset one.
    ''' </summary>
    Public Structure LNB
        Public LOFSW As Integer
        Public LOF1 As Integer
        Public LOF2 As Integer
        Public START_RANGE As Integer
        Public STOP_RANGE As Integer
        Public START_RFRANGE As Integer
        Public STOP_RFRANGE As Integer
        Public TYPE As LNBType
        Public TONE_22KHZ As Enum22KHz

    End Structure

    Public Structure USALS
        Public LimitToHorizont As Boolean
        Public LimitToMotorLimits As Boolean
        Public EastLimit As Int32
        Public WestLimit As Int32
        Public USALSmode As Boolean
        Public Longitude As Double
        Public Latitude As Double
        Public Country As String
        Public City As String
        Public CompatibilityModeGotoX As Boolean
    End Structure

    ''' <summary>
    ''' The location is held here as strings, while USALS keeps Longitude and Latitude as Doubles,
    ''' so moving a value between the two means parsing or formatting it.
    ''' </summary>
    Public Structure SatFeeds
        Public CountrySF As String
        Public CitySF As String
        Public LatSF As String
        Public LongSF As String
    End Structure

    Public Structure Paths
        Public WorkDir As String
        Public ConfigFile As String
        Public Profiles As String
        Public Ranges As String
        Public Software As String
        Public Transponders As String
        Public UpdaterFile As String
    End Structure

    Public Structure URLS
        Public sf_server As String
        Public sf_report_params As String
        Public sf_report As String
        Public sf_import_ranges As String
        Public link_satfeeds As String
        Public link_homepage As String
        Public link_forum As String
        Public link_donate As String
        Public link_getip As String
        Public link_mobile As String
        Public weather As String
        Public reg_server As String
        Public link_supported_devices As String
        Public updater_url As String
        Public updater_id As String
    End Structure

    ''' <summary>
    ''' Each array is paired with its own Boolean, and the structure does not keep the two in step.
    ''' The arrays are Nothing in a fresh instance, and because arrays are references, a copy of
    ''' this structure shares the same arrays as the original.
    ''' </summary>
    Public Structure SearchResults
        Public SatFeeds() As SEARCH_RESULT_PLUS
        Public bSatFeeds As Boolean

        Public BlackList() As SEARCH_RESULT_PLUS
        Public bBlackList As Boolean

        Public Result() As SEARCH_RESULT_PLUS
        Public bResult As Boolean
        Public ResultBL As SEARCH_RESULT_PLUS

    End Structure

    Public Structure Security
        Public ID As String
        Public Password As String
        Public LicenseHash As String
    End Structure

    ''' <summary>
    ''' Each Umbral_ integer pairs with the Boolean of the same source name (SatFeeds, LastScan,
    ''' BlackList).
    ''' </summary>
    Public Structure Filters
        Public SatFeeds As Boolean
        Public BlackList As Boolean
        Public LastScan As Boolean
        Public AvoidScanBlackList As Boolean
        Public Umbral_SatFeeds As Integer
        Public Umbral_LastScan As Integer
        Public Umbral_BlackList As Integer
    End Structure

    Public Structure Options
        Public BLScanMode As BLScanMode
        Public EnableWeatherInfo As Boolean
        Public Workaround_LR_to_HV As Boolean
        Public ForceLNBPowerOff As Boolean
        Public SmartTune As Boolean
        Public FakeTune As Boolean
        Public SatFeedsEnabled As Boolean
        Public RawHandlingTS As Boolean
        Public Use18VforMotor As Boolean
        Public MaxScreensWidth As Integer
        Public MaxScreensHeight As Integer
    End Structure

    Public Enum T_mode
        DT = 0
        BS = 1
        FAILED = 2
    End Enum

    ''' <summary>
    ''' ManualTuner only
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure ManualTuner
        Public CurrentFreq As UInt32
        Public CurrentPol As POLARIZATION
        Public CurrentFEC As VITERBIRATE_TYPE
        Public CurrentSR As Long
        Public CurrentModu As MOD_TYPE
        Public CurrentBitRate As UInt32
        Public CurrentInversion As INV_TYPE
        Public CurrentPilot As PILOT_TYPE
        Public CurrentRollOff As ROLLOFF_TYPE
        ''' <summary>
        ''' In a fresh ManualTuner this field holds the enum's zero member (DT), not FAILED, until
        ''' something assigns it.
        ''' </summary>
        Public Tuned_Mode As T_mode
    End Structure

    Public Structure Signal
        Public IsPIDFilterWorking As Boolean
        Public IsSetPIDFilter As Boolean
        Public IsSyncTS As Boolean
        Public Lock As Boolean
        Public Present As Boolean
        Public Quality As UInt32
        Public Level As UInt32
        Public Strength As UInt32
        Public SNR As Single
        Public BER As Single
        Public RFLevel As Single

        Public IsStatistics_Supported As Boolean
        Public IsSignalEx_Supported As Boolean
        Public IsSignalInfo_Supported As Boolean
        Public Settings As RefreshSignal

        ''' <summary>
        ''' Stopwatch is a reference type, so UpTime is Nothing until assigned, and copies of Signal
        ''' share one Stopwatch.
        ''' </summary>
        Public UpTime As Stopwatch
        Public IsMISSel As Boolean
        Public Using18V As Boolean

    End Structure

    ''' <summary>
    ''' These flags sit beside the IsSignalEx_Supported, IsSignal and IsSignalInfo_Supported flags
    ''' in Signal, giving one switch per query kind.
    ''' </summary>
    Public Structure RefreshSignal
        Public SignalEx As Boolean
        Public Signal As Boolean
        Public SignalInfo As Boolean
    End Structure

    Public Structure TS_Misc
        Public Combine_FreeCA_And_CA_Descriptor As Boolean
        Public InputSpeed As Double
        Public OutputSpeed As Double
        Public IncludePID18 As Boolean 'This setting is relevant on Win7 or under, due to API limitations on these OS. For Win8+ the setting will always work regardless the state of this setting.
        ''' <summary>
        ''' 204 is the 188-byte packet followed by 16 Reed-Solomon parity bytes, as DVB defines it.
        ''' </summary>
        Public TSPacket_LEN As Int64 '188 or 204
    End Structure

    Public Structure PID_STATS_STRC
        Public pkts As Integer
        Public enc As Integer
        Public time As Integer
        Public len As Integer
    End Structure

    Public Structure Misc
        Public Weather_Code As String
        Public Weather_Unit As Integer
        ''' <summary>
        ''' The dictionary is Nothing in a fresh Misc and has to be created before any key is added.
        ''' </summary>
        Public Keys As Dictionary(Of String, String)
    End Structure

    Public Structure Device
        Public NAME As String
        Public ID As Int32
        Public NAME_combo As String
        Public IsON As Boolean
        Public IsBusy As Boolean
        Public TYPE As Int32 'This is Windows "SortOrder" and indicates the type of Tuner, 0=Satellite, 4=DVBC, etc.
    End Structure

    ''' <summary>
    ''' As a class, a ClsDevice is shared by reference between SD.DEVICE and SD.DEVICES rather than
    ''' copied. The -1 defaults for index and type, together with the placeholder name, mark an
    ''' instance that has not been filled from a real tuner.
    ''' </summary>
    Public Class ClsDevice
        Public index As Integer = -1 'This is a faithful list-order number
        Public name As String = "FAKE_DEVICE"
        Public type As Integer = -1 'This is Windows "SortOrder" and indicates the type of Tuner, 0=Satellite, 4=DVBC, etc.
        Public isOn As Boolean = False
        Public isBusy As Boolean = False

        ''' <summary>
        ''' WinForms list and combo controls display an item through ToString when no DisplayMember
        ''' is set, so a ClsDevice added to one of them shows its name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.name
        End Function

    End Class

    ''' <summary>
    ''' This is a value type stored in the field SD. Writing SD.LNB.LOF1 changes SD in place, but
    ''' assigning SD.LNB to a local variable gives an independent copy, and changes to that copy
    ''' never reach SD.
    ''' </summary>
    Public Structure MainData
        Public PROFILE As Profile
        Public LNB As LNB
        Public USALS As USALS
        Public TUNER As SEARCH_RESULT_PLUS
        Public SATFEEDS As SatFeeds
        Public PATH As Paths
        Public URLS As URLS
        Public SIGNAL As Signal
        Public RES As SearchResults
        Public MANUALTUNER As ManualTuner
        Public SECURITY As Security
        Public FILTERS As Filters
        Public SETTINGS As Options
        Public MISC As Misc
        Public TS As TS_Misc
        Public CHANNEL As TSAnalyzer.mStructures.dvb_service
        Public DEVICE As ClsDevice
        Public DEVICES As List(Of ClsDevice)
    End Structure

    ''' <summary>
    ''' New on a structure only zeroes its fields. DEVICE, DEVICES, CHANNEL and every array and
    ''' object inside SD stay Nothing until other code creates them.
    ''' </summary>
    Public SD As New MainData
    ''' <summary>
    ''' This module-level TS is a cls_DVBStream and is a different member from SD.TS, which is a
    ''' TS_Misc settings structure.
    ''' </summary>
    Public TS As New cls_DVBStream
    ''' <summary>
    ''' TSA instance
    ''' </summary>
    Public TSA As New TSAnalyzer.TSA
    Public TempPIDFilter As New List(Of Integer)
#End Region

    Public Enum enum_SA_TabFocus
        Classic
        TSA
        DoNothing 'TOOLS -> (DoNothing)
    End Enum

    ''' <summary>
    ''' Each PlayerN value is N minus one, so Player3 maps to 2, and the value can be used directly
    ''' as a zero-based index into five player slots.
    ''' </summary>
    Public Enum enum_DblClickAction
        Player1 = 0
        Player2 = 1
        Player3 = 2
        Player4 = 3
        Player5 = 4
        SA = 5
        SA_TSA = 6
        Internal = 7
    End Enum

#Region "VARIABLES"
    'RECOMPILED VARS
    Public Structure RO
        ''' <summary>
        ''' RO is never instantiated: its members are Shared and are read as RO.MinSR and so on. The
        ''' members marked ReadOnly are fixed, but the others, LOF and the IF and LNB splits among
        ''' them, can be reassigned at run time.
        ''' </summary>
        Public Shared LOF As ULong 'REQUIRES RECOMPILE AFTER CHANGING IT
        Public Shared ReadOnly MinSR As Int32 = 100 'SR bellow this quantity shall not be accepted
        Public Shared ReadOnly MaxSR As Int32 = 70000 'SR over this quantity shall no be accepted
        ''' <summary>
        ''' Together with IF_STOP this gives an intermediate-frequency window 1200 wide (2150 -
        ''' 950).
        ''' </summary>
        Public Shared IF_START As ULong = 950 'START OF THE INTERMEDIATE FREQ
        Public Shared IF_STOP As ULong = 2150 'END OF THE INTERMEDIATE FREQ
        Public Shared LNB_MID As ULong = 6000 'SPLIT OF THE LNB FREQ Mhz VALUE
        Public Shared LNB_STK As ULong = 21000 'SPLIT OF THE STACKED-LNB-LO-BAND FOR CALCULATIONS
        Public Shared ReadOnly MAX_FREQ = 23000 'MAX SCANNING FREQ
        Public Shared MinCW As Int64 = 4 'MIN CONSECUTIVE WINS TO LET A PID SAVE
        ''' <summary>
        ''' MPEG-TS PIDs are 13 bits wide, ranging from 0 to 8191, so 8192 can never collide with a
        ''' real PID value.
        ''' </summary>
        Public Shared ReadOnly FULL_TS_PID As ULong = 8192
        Public Shared ChkDupTP_Precision As ULong = 1000
    End Structure
    'NON-COMPILED VARS
    ''' <summary>
    ''' Last value of the GOTOXX Recalc
    ''' </summary>
    ''' <remarks></remarks>
    Public OTFS_Val As Decimal
    ''' <summary>
    ''' The More Simmilar value (Usefull for some single-wire LNBs)
    ''' </summary>
    ''' <remarks></remarks>
    Public OTFS_Inc As Decimal
    Public OTFS_Str As Decimal
    ''' <summary>
    ''' Line Width
    ''' </summary>
    ''' <remarks></remarks>
    Public LineWidth As Decimal
    ''' <summary>
    ''' Current BlindScan status. 0=Stopped 1=BLScan 2=BLScan2
    ''' </summary>
    ''' <remarks></remarks>
    Public BLScanStatus As Int32
    Public DblClickAction As enum_DblClickAction
    Public DblClickActionService As enum_DblClickAction


    ''' <summary>
    ''' Av Crypt used on the actual SR
    ''' </summary>
    ''' <remarks></remarks>
    Public bs_req_cnt As Int32
    ''' <summary>
    ''' Av Crypt percent (all 32 sat ranges)
    ''' </summary>
    ''' <remarks></remarks>
    Public bs_ttl_avg As Int64
    ''' <summary>
    ''' Dynamic correction
    ''' </summary>
    ''' <remarks></remarks>
    Public pLOFCorrection As Int32 'Allows to save differents corrections to each custom profile

    ''' <summary>
    ''' Holds 13/18VDC-22KHz status
    ''' </summary>
    ''' <remarks></remarks>
    Public b22khz As Boolean

    ''' <summary>
    ''' Holds Current LNBMode: 0 DiseqC / 1 SimpleA / 2 SimpleB / 3 DiseqC repeated
    ''' </summary>
    ''' <remarks></remarks>
    Public LNBMode As Int32
    ''' <summary>
    ''' Both fields start at -1 rather than the Int32 default of 0, so -1 marks that no band or
    ''' polarity has been stored yet.
    ''' </summary>
    Public curr_band As Int32 = -1
    Public curr_pol As Int32 = -1
    Public DiseqcMode As Int32 = 0
    Public RotorSpeed18V As Double
    Public RotorSpeed13V As Double
    Public DISEQC1X_REPEATS As Int32 = 2

    Public DebugAll As Boolean = False




    Public SA_TabFocus As enum_SA_TabFocus


#End Region

    ''' <summary>
    ''' 0=DVBS
    ''' 1=DVBS2
    ''' 3=DVBT
    ''' 4=DVBC
    ''' 5=DVBCT
    ''' 6=DVBT2
    ''' 7=DVBT2
    ''' 8=DVBS2 fake
    ''' </summary>
    ''' <remarks></remarks>
    Public Proto As Int32

    Public Enum BLScanMode
        BLScan = 0
        BLScan2 = 1
    End Enum

#Region "CONSTANTS"

    Public Const Driver As String = "StreamReader.dll"
    ''' <summary>
    ''' A VB array bound is the upper index, so this array has three elements, indices 0 to 2.
    ''' </summary>
    Public CurrentFreq(2) As UInt32
    Public CurrentPol As UInt32
    Public HTMLCode As String

    ''' <summary>
    ''' Stopwatch is a reference type, so cronoDbg stays Nothing until created, as does
    ''' temporizador.
    ''' </summary>
    Public cronoDbg As Stopwatch
    Public CronoElapsed As Int64

    Public bCrono As Boolean
#End Region

#Region "INI FILE PARAMS"
    Public CheckForUpdates As Boolean
    Public Updater_StableOnly As UInt32
    Public BLArguments As String
    Public LastProfile As String
    Public IniFile As String
    Public exePath As String
    Public exeArgum As String
    Public exeON As String
    ''' <summary>
    ''' These Color fields start as Color.Empty until they are filled from the INI file.
    ''' </summary>
    Public TPNewClr As Color
    Public TPOldClr As Color
    Public TPBackColor As Color
    Public SF1H_color As Color
    Public SF24H_color As Color
    Public BlackListClr As Color
    Public HTMLCodeReports As String
    Public CSA_Mode As String
    Public CSA_Key As String
    Public CSA_Id As String

    Public InfoFormat_INI As String = String.Empty

#End Region

    Public BLScan_Busy As Boolean = False

    Public LoadTP_Busy As Boolean = False

    Public AccurateRFScan As Boolean = False
    Public CreateGraph As Boolean = True

    ''' <summary>
    ''' As a Short, this field tops out at 32767.
    ''' </summary>
    Public ItemsSeleccionados As Short = 0


    Public bOTFS As Boolean = False
    Public bAutoScroll As Boolean = False


    Public bSounds As Boolean = False

    ''' <summary>
    ''' These ArrayLists are untyped, so code reading an item must cast it to the type that was
    ''' stored.
    ''' </summary>
    Public RutasArray As New ArrayList
    Public InstDetect As New ArrayList
    Public iGetReportItemCount As Integer = 0
    Public FullLogData As String = String.Empty
    Public ExitCode As Integer = 0
    Public TranspondersCount As Integer = 0
    Public fAnalyzerRefresh As Boolean = False
    Public SatListFormat As String = ""
    Public ProBERStyle As Boolean = False
    Public DemoMsg As String = "Sorry, only available on the registered version."
    Public ShowTSAnalyzer As Boolean = True
    Public ShowSignalMonitor As Boolean = True
    Public LoadTSA_onthefly As Boolean = False
    Public LoadTSA_Debug As Boolean = False
    Public bProfileModified As Boolean = False
    Public sData As String = String.Empty
    Public sTime As String = "0s"
    Public ReportExitCode As String = String.Empty
    Public ShowStatusInfo As Boolean = False
    Public iLastItemScanned As Integer = 0
    Public iScanItem As Integer = 0
    Public bStopMltScan As Boolean = False

    'PANADAPTER
    Public vlc As LibVLC
    ''' <summary>
    ''' None of the three LibVLC objects is created here; each is Nothing until the panadapter code
    ''' builds it.
    ''' </summary>
    Public vlc_media As Media
    Public vlc_mp As MediaPlayer
    'PANADAPTER

    Public Icnt As Int64

    Public Tiempo As String

#Region "APP HANDLERS"
    ''' <summary>
    ''' HINSTANCE for LoadLibrary
    ''' </summary>
    ''' <remarks></remarks>
    Public Hnlblscan As IntPtr

#End Region
    Public EnableBLScanBtn As Boolean

    Public SignalInfoUpd As Boolean

    Public temporizador As Stopwatch

    Public LastProfileItem As Integer

    Public TS_Online As Boolean = False
    Public TempTab As TabPage


    Public CopyPattern_Sample As String

    Public ReportFiles As New ArrayList
    Public LostFocusForSave As Boolean = False
    ''' <summary>
    ''' With a bound of 4 the array holds five flags, indices 0 to 4.
    ''' </summary>
    Public TipShow(4) As Boolean

    Public ItemLst As Integer = 0
    Public ItemLstVal As Integer = 0
    Public ToSatFeeds As Boolean = True
    Public DevID_ForVLC As Integer = -1
    ''' <summary>
    ''' objLock and sqlLock are separate SyncLock targets, so holding one does not block code that
    ''' locks the other.
    ''' </summary>
    Public objLock As New Object
    Public sqlLock As New Object
    ''' <summary>
    ''' The parameterless Mutex constructor gives an unnamed mutex that starts unowned. Only the
    ''' thread that acquired it may release it, unlike the plain lock objects above.
    ''' </summary>
    Public mutexSignal As New System.Threading.Mutex
    Public LastUsedDISEQCmd As New ArrayList


End Module
