' Two sequentially laid out structures describe one search result. SEARCH_RESULT holds only
' numeric fields, a Boolean and a fixed 16-byte array, so it can be marshaled to and from
' unmanaged memory. SEARCH_RESULT_PLUS repeats the same base fields in the same order, so values
' can be copied across by name. It then appends managed fields: strings, an ArrayList and a list
' of services for report, timing, satellite and service data.
Imports System.Runtime.InteropServices

''' <summary>
''' Sequential layout keeps the fields in declared order, so reordering, inserting or removing a
''' field changes how unmanaged data lines up with them.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure SEARCH_RESULT
    ''' <summary>
    ''' By default a Boolean marshals as a 4-byte Win32 BOOL, not as one byte.
    ''' </summary>
    Dim Lock As Boolean
    Dim Freq As UInteger
    Dim Pol As Integer
    Dim SR As UInteger
    Dim StdType As UInteger
    Dim ModType As UInteger
    Dim FEC As UInteger
    Dim Inversion As UInteger
    Dim RollOff As UInteger
    Dim Pilot As UInteger
    Dim Frame As UInteger
    Dim CodingType As UInteger
    Dim StreamType As UInteger
    Dim MIS As UInteger
    ''' <summary>
    ''' SizeConst fixes the marshaled array at exactly 16 bytes, so when marshaling to native memory
    ''' the array must hold 16 elements.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)>
    Public MIS_Array() As Byte
    Dim ISSYI As Byte
    Dim NPD As Byte
    Dim PLS As UInteger
    Dim CW As UInteger
    Dim BitRate As UInteger
    Dim RFLevel As Integer
    Dim SNR As Double
    Dim BER As Double
    Dim preBER As Double
End Structure

''' <summary>
''' The base section must stay field-for-field identical to SEARCH_RESULT, and the additions come
''' only after preBER.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure SEARCH_RESULT_PLUS
    ' ---- elements base ------------------------ 
    Dim Lock As Boolean
    Dim Freq As UInteger
    Dim Pol As Integer
    Dim SR As UInteger
    Dim StdType As UInteger
    Dim ModType As UInteger
    Dim FEC As UInteger
    Dim Inversion As UInteger
    Dim RollOff As UInteger
    Dim Pilot As UInteger
    Dim Frame As UInteger
    Dim CodingType As UInteger
    Dim StreamType As UInteger
    Dim MIS As UInteger
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16)>
    Public MIS_Array() As Byte
    Dim ISSYI As Byte
    Dim NPD As Byte
    Dim PLS As UInteger
    Dim CW As UInteger
    Dim BitRate As UInteger
    Dim RFLevel As Integer
    Dim SNR As Double
    Dim BER As Double
    Dim preBER As Double

    ' ---- elements plus new ------------------------ 
    Dim Report_Type As Integer                                  ' report type
    Dim Report_Text As String                             ' report text 
    Dim Report_ElapsedTime As Long                              ' report elapsed time 
    Dim Report_URL As String                             ' report URL
    Dim Report_User As String                             ' report User
    Dim Info As String                             ' info added
    Dim LockTime As Long                                 ' time to lock setup frequency
    Dim SatID As String                             ' SatPos
    Dim TotalScanTime As Long                            ' total scan time
    Dim Timestamp As Long
    ''' <summary>
    ''' Copying this structure copies only the reference, so every copy shares the same ArrayList.
    ''' </summary>
    Dim Report_Data As ArrayList

    Dim Device As String
    Dim CallOK As Boolean

    '-----------------------------------------------
    Dim SatName As String
    Dim OrbPos As String
    Dim PLS_code As Integer
    Dim PLS_mode As Integer
    Dim IF_frq As UInteger
    ''' <summary>
    ''' Like Report_Data, copies of the structure share one Services list, and a new instance holds
    ''' Nothing until a list is assigned.
    ''' </summary>
    Dim Services As List(Of TSAnalyzer.mStructures.dvb_service)
    Dim Serv_cnt As Integer
    Dim BS_cnt As Integer
    Dim BS_ttl_avg As Long
    Dim TP_ID As Integer
End Structure
