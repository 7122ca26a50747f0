''' <summary>
''' The library's log: each line goes to System.Diagnostics.Trace under the category "TSA",
''' indented two spaces per level.
''' </summary>
Friend Module mLog
    Friend Sub D(ByVal msg As String, Optional ByVal level As Integer = 0)
        Diagnostics.Trace.WriteLine(Space(level * 2) & msg, "TSA")
    End Sub
End Module

Public Module mNIT
    ''' <summary>
    ''' NIT_PID is set by dvb_PAT from its program number 0 entry.
    ''' </summary>
    Public GetNIT As NIT
    Public Structure NIT
        Public NIT_PID As Integer
    End Structure
End Module

Friend Module mHeader
    ''' <summary>
    ''' Decodes the 4-byte transport packet header.
    ''' </summary>
    Friend Function GetHeader(ByVal Data() As Byte) As TSAnalyzer.mStructures.header
        Dim h As TSAnalyzer.mStructures.header
        h.sync_byte = (Data(0) = &H47)
        h.transport_error_indicator = (Data(1) And &H80) = &H80
        h.payload_unit_start_indicator = (Data(1) And &H40) = &H40
        h.PID = (Data(1) And &H1F) * 256 + Data(2)
        h.transport_scrambling_control = Data(3) >> 6
        h.adaptation_field_control = (Data(3) >> 4) And 3
        h.continuity_counter = Data(3) And &HF
        Return h
    End Function
End Module
