Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Convert
Imports Logging

Public Module diseqc

    Public DiseqcMode As Integer = 0
#Region "UC Diseqc bin"

    Function grad2rad(ByVal grad As Double) As Double
        Return ((grad / 180.0) * Math.PI)
    End Function

    Function rad2grad(ByVal rad As Double) As Double
        Return ((rad / Math.PI) * 180.0)
    End Function

    ''' <summary>
    ''' Returns 0 on success and 1, 2 or 3 when the satellite position, latitude or longitude is out
    ''' of range. The result is written to motor_angle.
    ''' </summary>
    Function calc_usals(ByRef motor_angle As Double, ByVal sat_pos As Double, ByVal lattitude As Double, ByVal longtitude As Double) As Integer
        Dim a, b As Double

        DebugLog.SetDebugLog("[USALS] sat_pos: " & sat_pos & ", lattitude: " & lattitude & ", longitude: " & longtitude, DebugLog.LogLevel.Info)

        If sat_pos < -180 Or sat_pos > 180 Then
            Return 1
        End If
        If lattitude < -90 Or lattitude > 90 Then
            Return 2
        End If
        If longtitude < -180 Or longtitude > 180 Then
            Return 3
        End If

        b = grad2rad(90 - lattitude)
        a = grad2rad(sat_pos - longtitude)

        ' Returns 4 when the denominator of the Atan quotient below would be negative. motor_angle
        ' is left untouched on every non-zero return.
        If (42233.24009 * System.Math.Cos(a)) < (6378 * System.Math.Sin(b)) Then
            Return 4
        End If
        '/* calculate the angle and convert it to degree */
        motor_angle = rad2grad(Math.Atan(42233.24009 * System.Math.Sin(a) / ((42233.24009 * Math.Cos(a)) - (6378 * System.Math.Sin(b)))))
        Return 0

    End Function

    ''' <summary>
    ''' SatID is in tenths of a degree: 0 to 1799 are east, and 1801 to 3599 are west counted back
    ''' from 3600. For example 192 gives 19.2 and 3450 gives -15.0, while 1800 and any out-of-range
    ''' value give 0.0.
    ''' </summary>
    Function SatIDtoOrbitalPos(ByVal SatID As Integer) As Double
        If ((SatID < 3600) And (SatID > 1800)) Then
            Return (-1 * (3600 - SatID) / 10)
        ElseIf ((SatID >= 0) And (SatID < 1800)) Then
            Return (SatID / 10)
        Else
            Return 0.0
        End If
    End Function

    ''' <summary>
    ''' Zero is shown as east, and -15.5 gives "15.5º W".
    ''' </summary>
    Public Function OrbitalToString(ByVal OrbitalPos As Double) As String
        If OrbitalPos >= 0 Then
            Return Math.Abs(OrbitalPos) & "º E"
        Else
            Return Math.Abs(OrbitalPos) & "º W"
        End If
    End Function

    ''' <summary>
    ''' Expects the letter at the end, as in "19.2E" or "15.0W": "19.2E" gives "0192" and "15.0W"
    ''' gives "3450". Only the dot is removed, so the digits read as tenths only with exactly one
    ''' decimal place. An empty string throws, and a value without an E or W suffix returns Nothing.
    ''' </summary>
    Public Function ConvertirOrbitalTOSatID(ByVal OrbitalPos As String) As String
        Dim result As String
        If OrbitalPos.Substring(OrbitalPos.Length - 1, 1) = "W" Then
            result = Replace(OrbitalPos, "W", "")
            result = Replace(result, ".", "")
            result = 3600 - result
        ElseIf OrbitalPos.Substring(OrbitalPos.Length - 1, 1) = "E" Then
            result = Replace(OrbitalPos, "E", "")
            result = Replace(result, ".", "")
            If result.Length = 1 Then
                result = "000" & result
            ElseIf result.Length = 2 Then
                result = "00" & result
            ElseIf result.Length = 3 Then
                result = "0" & result
            End If


        End If

        Return result
    End Function

    '    ' cmd: OUT: command sequence for position given by angle
    '    '* trick is needed for some Diseqc1.2 motors, they have an inverted East/West sense
    Public Function gotox_usals(ByVal angle As Double, ByRef cmd As Byte(), ByVal trick As Boolean, Optional ByVal ReturnInHex As Boolean = False)
        ' Returns 1 for angles outside -90 to 90. Otherwise cmd is replaced by a new five-byte
        ' array and 0 is returned.
        If (angle < -90) Or (angle > 90) Then
            Return 1
        End If
        Dim result As Byte() = New byte(4) {}
        result(0) = diseqc_framing.DISEQC_FRAMING_MASTER_NOREPLY            '/* framing byte: Command from Master to all Slaves, no reply required */
        result(1) = &H31            '/* address byte: Positioner - Any Type */
        result(2) = &H6E            '/* command byte: Drive Motor - East/West switch */
        Dim wholeDegrees As Integer = Fix(angle)
        Dim anglef As Integer = 0
        anglef = CInt(((System.Math.Abs(angle - wholeDegrees) * 16.0) + 0.9))
        Dim oStringConverts As New StringConverts
        Dim sFraction As String = oStringConverts.DecToBin(anglef)
        ' Keeps the last four binary digits, so only the low nibble survives.
        sFraction = Right("00000000" & sFraction, 4)
        ' /* motor control data byte */
        If angle < 0 Then
            If Not trick Then
                result(3) = 0
            Else
                result(3) = 208
            End If
        Else
            result(3) = 224

        End If
        wholeDegrees = Math.Abs(wholeDegrees)
        Dim sDegreesHigh As String = oStringConverts.DecToBin(wholeDegrees \ 16)
        sDegreesHigh = Right("00000000" & sDegreesHigh, 4)


        result(3) = result(3) Or oStringConverts.BinToDec(sDegreesHigh)

        '* motor control data byte */

        wholeDegrees = wholeDegrees Mod 16
        Dim sDegreesLow As String = oStringConverts.DecToBin(wholeDegrees)
        sDegreesLow = Right("00000000" & sDegreesLow, 4)

        Dim sDegreesLowShifted As String = sDegreesLow & "0000"
        result(4) = oStringConverts.BinToDec(FuncOR(sDegreesLowShifted, sFraction))
        cmd = result
        Return 0

    End Function
    Function gotox_usals_torbevan(ByVal angle As Double, ByRef cmd As Byte(), ByVal trick As Boolean) As Integer


        ' cmd: OUT: command sequence for position given by angle
        '/* trick is needed for some Diseqc1.2 motors, they have an inverted East/West sense

        If (angle < -90) Or (angle > 90) Then
            Return (1)
        End If



        Dim command0 As Byte = 0 '&HE0            '/* framing byte: Command from Master to all Slaves, no reply required */
        Dim command1 As Byte = 0 '&H31            '/* address byte: Positioner - Any Type */
        Dim command2 As Byte = 0 '&H6E            '/* command byte: Drive Motor - East/West switch */
        Dim command3 As Byte = 0
        Dim command4 As Byte = 0

        Dim sixteenths As Integer = 0
        Dim degrees As Integer = 0

        command0 = diseqc_framing.DISEQC_FRAMING_MASTER_NOREPLY '0xE0;
        command1 = 49 '0x31;
        command2 = 110 '0x6E;

        ' Fix truncates toward zero, so for a negative angle the fraction is measured from the
        ' whole degrees toward the angle, as for a positive one.
        degrees = Fix(angle)
        sixteenths = Int(((Math.Abs(angle - degrees) * 16) + 0.9))


        ' A fraction of 0.95 or more gives 16, which the mask turns into 0.
        sixteenths = sixteenths And &HF


        If (angle < 0) Then
            If Not trick Then
                command3 = &H0 ' 0xD0; // In 1.2 mode, use 0xD0 instead of 0xE0  28.08.2014 
            Else
                command3 = &HD0
            End If
        Else
            command3 = &HE0

        End If
        degrees = Math.Abs(degrees)
        ' And binds tighter than Or, so only the low nibble of degrees \ 16 is merged into the
        ' direction nibble.
        command3 = CByte(command3 Or (degrees \ 16) And &HF)
        degrees = degrees Mod 16


        command4 = CByte(((CByte(degrees) And &HF) * 16) Or sixteenths)


        ' Each byte goes through ToString and back to Byte by implicit conversion. cmd must
        ' already hold at least five elements.
        cmd(0) = command0.ToString
        cmd(1) = command1.ToString
        cmd(2) = command2.ToString
        cmd(3) = command3.ToString
        cmd(4) = command4.ToString
        Return (0)

    End Function
    Function gotox_usals_obvitro(ByVal angle As Double, ByRef cmd As Byte(), ByVal trick As Boolean) As Integer
        ' cmd: OUT: command sequence for position given by angle
        '/* trick is needed for some Diseqc1.2 motors, they have an inverted East/West sense

        Try

            If (angle < -90) Or (angle > 90) Then
                Return (1)
            End If

            Dim command0 As Byte = 0 '&HE0            '/* framing byte: Command from Master to all Slaves, no reply required */
            Dim command1 As Byte = 0 '&H31            '/* address byte: Positioner - Any Type */
            Dim command2 As Byte = 0 '&H6E            '/* command byte: Drive Motor - East/West switch */
            Dim command3 As Byte = 0
            Dim command4 As Byte = 0

            Dim sixteenths As Integer
            Dim degrees As Integer
            command0 = diseqc_framing.DISEQC_FRAMING_MASTER_NOREPLY '0xE0;
            command1 = 49 '0x31;
            command2 = 110 '0x6E;

            ' Fix truncates toward zero, so the fraction is measured from the whole degrees.
            degrees = Fix(angle)
            DebugLog.SetDebugLog("Int1: " & degrees, DebugLog.LogLevel.Info)
            sixteenths = (Math.Round((Math.Abs(angle - degrees) * 16.0) + 0.9)) And &HF
            DebugLog.SetDebugLog("Fraction: " & sixteenths, DebugLog.LogLevel.Info)
            ' In this function a west angle uses &HD0 without trick and &H00 with trick, the
            ' reverse of gotox_usals_torbevan.
            If (angle < 0) Then
                DebugLog.SetDebugLog("angle < 0.0", DebugLog.LogLevel.Info)
                If Not trick Then
                    command3 = &HD0 ' 0xD0; // In 1.2 mode, use 0xD0 instead of 0xE0  28.08.2014 
                Else
                    command3 = &H0
                End If
            ElseIf (angle >= 0) Then
                DebugLog.SetDebugLog("elseIf >= 0.0", DebugLog.LogLevel.Info)
                command3 = &HE0
            End If

            degrees = Math.Abs(degrees)
            DebugLog.SetDebugLog("Int1 abs: " & degrees, DebugLog.LogLevel.Info)

            ' For 10.25, degrees is 10 and sixteenths is Round(4.9) = 5, so this byte stays &HE0 and
            ' command4 becomes &HA5, giving E0 31 6E E0 A5.
            command3 = CByte(command3 Or ((degrees \ 16) And &HF))
            degrees = degrees Mod 16
            command4 = CByte(((CByte(degrees) And &HF) * 16) Or sixteenths)


            ' cmd is written in place, so the caller must pass an array of at least five bytes.
            cmd(0) = command0
            cmd(1) = command1
            cmd(2) = command2
            cmd(3) = command3
            cmd(4) = command4


            Return (0)

        Catch ex As Exception
            ' After logging, execution falls out of the Try, so the function returns 0, the same
            ' value as success. A cmd that is Nothing or shorter than five elements ends here.
            DebugLog.SetDebugLog(ex.Message, DebugLog.LogLevel.Error)
            DebugLog.SetDebugLog(ex.StackTrace, DebugLog.LogLevel.Error)
        End Try


    End Function

    Public Function GetUSALSCmd(ByRef cmd As Byte(), ByVal PositionerAngle As Integer, ByVal bUseUsals As Boolean, ByVal satpos As Double, ByVal latt As Double, ByVal longtt As Double) As Boolean

        ' Maps the tenths digit (0 to 9) to sixteenths of a degree, the unit of the low nibble.
        Dim USALSmap() As Integer = New Integer(9) {0, 2, 3, 5, 6, 8, 10, 11, 13, 14}

        Dim dVal As Double = PositionerAngle / 10
        Dim angle_rot As Double

        If Not bUseUsals Then
            angle_rot = dVal
        ElseIf calc_usals(angle_rot, satpos, latt, longtt) <> 0 Then
            Return False
        End If
        Debug.Print("PositionerAngle:" & PositionerAngle)
        Debug.Print("dVal:" & dVal)
        Debug.Print("angle_rot:" & angle_rot)
        Dim fraction As Double
        Dim degress As Double
        fraction = Math.Abs(angle_rot)
        fraction = modf(fraction, degress)
        Debug.Print("fraction:" & fraction)
        Dim tenths As Integer
        tenths = Math.Floor(fraction * 10)
        Debug.Print("tenths:" & tenths)
        Debug.Print("degress:" & degress)
        Dim motorData As Integer
        ' PositionerAngle 125 gives 12.5 degrees, degress 12 and tenths 5, so motorData = 192 + 8 =
        ' 200 (&HC8). With a positive angle and northern latitude this becomes &HD0C8 and the command
        ' E0 31 6E D0 C8. Whole degrees stay clear of the direction nibble only below 256.
        motorData = ((degress * 16.0) + USALSmap(tenths))
        ' The direction nibble swaps with the hemisphere, and a latitude of exactly 0 takes the
        ' southern branch.
        If angle_rot < 0 Then
            If latt > 0 Then
                motorData = motorData Or &HE000
            Else
            motorData = motorData Or &HD000
            End If
        Else
            If latt > 0 Then
                motorData = motorData Or &HD000
            Else
            motorData = motorData Or &HE000
            End If
        End If
        ' The high byte of motorData goes first, then the low byte.
        cmd = {&HE0, &H31, &H6E, (motorData And &HFF00) \ &H100, (motorData And &HFF)}

        Return (True)
    End Function

    ''' <summary>
    ''' Int floors, so for negative values the returned fraction is positive. Here it is only called
    ''' with Abs values.
    ''' </summary>
    Function modf(ByVal value As Double, ByRef integralPart As Double) As Double
        integralPart = Int(value)
        Return (value - integralPart)
    End Function

    ''' <summary>
    ''' ORs two binary digit strings after left-padding each to eight characters, and any character
    ''' other than "1" counts as 0. "101" and "1100" give "00001101", and inputs longer than eight
    ''' characters give "Error".
    ''' </summary>
    Public Function FuncOR(ByVal String1 As String, ByVal String2 As String) As String
        Dim sRes As String = String.Empty
        If String1.Length > 8 Or String2.Length > 8 Then
            Return "Error"
        Else
            String1 = StrDup(8 - String1.Length, "0") & String1
            String2 = StrDup(8 - String2.Length, "0") & String2
            For i As Long = 0 To String1.Length - 1
                If String1(i) = "1" Or String2(i) = "1" Then
                    sRes &= 1
                Else
                    sRes &= 0

                End If

            Next
            Return sRes
        End If
    End Function


#End Region

    Public Enum DiseqcType As Integer
        SIMPLE = 1
        MULTI = 2
    End Enum

    Public Enum ToneBurst As Integer
        SIMPLE_POSITION_A = 0
        SIMPLE_POSITION_B = 1
    End Enum

    Public Enum config_type As Integer
        CONFIG_NONE = 0
        CONFIG_POWER = 1
        CONFIG_STANDARD = 2
        CONFIG_ADVANCED = 3
    End Enum

    Public Enum diseqc_address As Integer
        DISEQC_ADDRESS_ANY_DEVICE = 0
        DISEQC_ADDRESS_ANY_LNB_SWITCHER_SMATV = 16
        DISEQC_ADDRESS_LNB = 17
        DISEQC_ADDRESS_LNB_WITH_LOOP = 18
        DISEQC_ADDRESS_SWITCHER = 20
        DISEQC_ADDRESS_SWITCHER_WITH_LOOP = 21
        DISEQC_ADDRESS_SMATV = 24
        DISEQC_ADDRESS_ANY_POLARISER = 32
        DISEQC_ADDRESS_LINEAR_POLARISER = 33
        ''' <summary>
        ''' 49 is the address byte &amp;H31 sent by the goto functions.
        ''' </summary>
        DISEQC_ADDRESS_ANY_POSITIONER = 48
        DISEQC_ADDRESS_POLAR_AZIMUTH_POSITIONER = 49
        DISEQC_ADDRESS_ELEVATION_POSITIONER = 50
        DISEQC_ADDRESS_ANY_INSTALLER_AID = 64
        DISEQC_ADDRESS_SIGNAL_STRENGTH = 65
        DISEQC_ADDRESS_ANY_INTERFACE = 112
        DISEQC_ADDRESS_HEADEND_INTERFACE = 113
        DISEQC_ADDRESS_REALLOC_BASE = 96
        DISEQC_ADDRESS_OEM_BASE = 240
    End Enum

    Public Enum diseqc_analog_id As Integer
        DISEQC_ANALOG_ID_A0 = 0
        DISEQC_ANALOG_ID_A1 = 1
    End Enum

    ''' <summary>
    ''' Each pair of options uses its own bit, so one choice from each pair OR'd with
    ''' DISEQC_HIGH_NIBBLE gives a distinct byte, for example 240 Or 1 Or 2 Or 4 = 247.
    ''' </summary>
    Public Enum diseqc_cmds As Integer
        DISEQC_HIGH_NIBBLE = 240
        DISEQC_LOW_BAND = 0
        DISEQC_HIGH_BAND = 1
        DISEQC_VERTICAL = 0
        DISEQC_HORIZONTAL = 2
        DISEQC_POSITION_A = 0
        DISEQC_POSITION_B = 4
        DISEQC_OPTION_A = 0
        DISEQC_OPTION_B = 8
    End Enum

    ''' <summary>
    ''' These are the command bytes &amp;H68, &amp;H69 and &amp;H60.
    ''' </summary>
    Public Enum diseqc_direction As Integer
        DISEQC_DIRECTION_EAST = 104
        DISEQC_DIRECTION_WEST = 105
        DISEQC_HALT = 96
    End Enum

    Public Enum diseqc_drive_mode As Integer
        DISEQC_DRIVE_MODE_STEPS = 0
        DISEQC_DRIVE_MODE_TIMEOUT = 1
    End Enum

    ''' <summary>
    ''' 224 is the &amp;HE0 framing byte sent by the goto functions.
    ''' </summary>
    Public Enum diseqc_framing As Integer
        DISEQC_FRAMING_MASTER_NOREPLY = 224
        DISEQC_FRAMING_MASTER_NOREPLY_REPEAT = 225
        DISEQC_FRAMING_MASTER_REPLY = 226
        DISEQC_FRAMING_MASTER_REPLY_REPEAT = 227
        DISEQC_FRAMING_SLAVE_OK = 228
        DISEQC_FRAMING_SLAVE_UNSUPPORTED = 229
        DISEQC_FRAMING_SLAVE_PARITY_ERROR = 230
        DISEQC_FRAMING_SLAVE_UNRECOGNISED = 231
    End Enum

    Public Enum diseqc_listen As Integer
        DISEQC_LISTEN_SLEEP = 0
        DISEQC_LISTEN_AWAKE = 1
    End Enum

    Public Enum diseqc_oscillator As Integer
        DISEQC_OSCILLATOR_UNCHANGED = 0
        DISEQC_OSCILLATOR_LOW = 1
        DISEQC_OSCILLATOR_HIGH = 2
    End Enum

    Public Enum diseqc_polarization As Integer
        DISEQC_POLARIZATION_UNCHANGED = 0
        <Description("h")>
        DISEQC_POLARIZATION_H = 1
        <Description("v")>
        DISEQC_POLARIZATION_V = 2
        <Description("l")>
        DISEQC_POLARIZATION_L = 3
        <Description("r")>
        DISEQC_POLARIZATION_R = 4
    End Enum

    Public Enum diseqc_power As Integer
        DISEQC_POWER_OFF = 0
        DISEQC_POWER_ON = 1
    End Enum

    Public Enum diseqc_reset As Integer
        DISEQC_RESET = 0
        DISEQC_RESET_CLEAR = 1
    End Enum

    Public Enum diseqc_switch As Integer
        DISEQC_SWITCH_UNCHANGED = 0
        DISEQC_SWITCH_A = 1
        DISEQC_SWITCH_B = 2
    End Enum

End Module
