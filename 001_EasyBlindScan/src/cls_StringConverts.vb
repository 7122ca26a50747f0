''' <summary>
''' Converts text to and from space-separated binary through its UTF-16 bytes, and converts numbers
''' between decimal, hexadecimal and binary strings by summing or peeling off digit weights.
''' HexToBin and BinToHex are built from the single-value converters HexToDec, DecToBin, BinToDec
''' and DecToHex, working one hex digit or one four-bit group at a time. Invalid hex characters make
''' HexToDec return 0, and that value flows through any converter built on it. Characters other than
''' "1" count as zero bits in BinToDec. Zero converts to "0" in DecToHex and to "0000" in DecToBin.
''' </summary>
Public Class cls_StringConverts
    Public Numero As String
    Public DeBase As Integer
    Public tobase As Integer

    Public Function TextToBinary(ByVal Text As String, Optional byval Separator As String = " ") As String
        Dim Builder As New System.Text.StringBuilder

        For Each b In System.Text.Encoding.Unicode.GetBytes(Text)
            Builder.Append(Convert.ToString(b, 2).PadLeft(8, "0"))
            Builder.Append(Separator)
        Next
        Return Builder.ToString
    End Function

    Public Function BinaryToText(ByVal BinaryText As String) As String
        ' Stripping everything but 0 and 1 lets any separator through; the remaining digits are
        ' expected in whole groups of eight.
        Dim Raw As String = Text.RegularExpressions.Regex.Replace(BinaryText, "[^01]", "")
        Dim Bytes(Raw.Length / 8 - 1) As Byte

        For I = 0 To Bytes.Length - 1
            Bytes(I) = Convert.ToByte(Raw.Substring(I * 8, 8), 2)
        Next
        ' Decoding as UTF-16 mirrors TextToBinary, so each character needs two 8-bit groups.
        Return System.Text.Encoding.Unicode.GetString(Bytes)
    End Function

    Public Function HexToDec(ByVal HexStr As String) As Double
        Dim value, weight As Double
        Dim c As String
        weight = 1 : value = 0
        ' Digits are read right to left with weight growing by 16, so "1F" gives 15*1 + 1*16 = 31;
        ' an empty string gives 0.
        For idx = Len(HexStr) To 1 Step -1
            c = Mid(HexStr, idx, 1)
            If c >= "0" And c <= "9" Then
                value += Val(c) * weight
            ElseIf c >= "A" And c <= "F" Then
                value += (Asc(c) - Asc("A") + 10) * weight
            ElseIf c >= "a" And c <= "f" Then
                value += (Asc(c) - Asc("a") + 10) * weight
            Else
                Return 0#
            End If
            weight *= 16
        Next
        Return value
    End Function

    ' convert dec to hex
    Public Function DecToHex(ByVal DecNum As Double) As String
        Dim HexStr As String = "", n As Integer
        While DecNum <> 0
            ' Remainders are peeled off from the least significant digit, so 31 gives n=15 ("F"),
            ' then 31\16 = 1 gives "1F".
            n = DecNum Mod 16
            If n <= 9 Then
                ' Chr(Asc(CStr(n))) yields the digit character itself.
                HexStr = Chr(Asc(CStr(n))) & HexStr
            Else
                HexStr = Chr(65 + (n - 10)) & HexStr
            End If
            DecNum = DecNum \ 16
        End While
        If HexStr = "" Then HexStr = "0"
        Return HexStr
    End Function

    ' convert dec to bin
    Public Function DecToBin(ByVal DecNum As Double) As String
        Dim BinStr As String = ""
        While DecNum <> 0
            ' For example, 6 yields 0, 1, 1 by repeated halving, built up as "110".
            If DecNum Mod 2 = 1 Then
                BinStr = "1" & BinStr
            Else
                BinStr = "0" & BinStr
            End If
            DecNum \= 2
        End While
        If BinStr = "" Then BinStr = "0000"
        Return BinStr
    End Function

    ' convert bin to dec 
    Public Function BinToDec(ByVal BinStr As String) As Double
        Dim value, weight As Double
        weight = 1 : value = 0
        For idx = Len(BinStr) To 1 Step -1
            ' For example, "101" sums weights 1 and 4 to give 5.
            If Mid(BinStr, idx, 1) = "1" Then value += weight
            weight *= 2
        Next
        Return value
    End Function

    ' convert hex to bin
    Public Function HexToBin(ByVal HexStr As String) As String
        Dim BinStr As String = ""
        For i As Integer = 1 To Len(HexStr)
            ' Each hex digit is padded to four bits on its own, so "A3" gives "1010" & "0011".
            BinStr &= DecToBin(HexToDec(Mid(HexStr, i, 1))).PadLeft(4, "0"c)
        Next
        Return BinStr
    End Function

    ' convert bin to hex
    Public Function BinToHex(ByVal BinStr As String) As String
        Dim HexStr As String = ""
        ' Groups are taken from the left, so an uneven length leaves a short last group read as
        ' its own value: "10101" gives "A" & "1".
        For i As Integer = 1 To Len(BinStr) Step 4
            HexStr &= DecToHex(BinToDec(Mid(BinStr, i, 4)))
        Next
        Return HexStr
    End Function

End Class
