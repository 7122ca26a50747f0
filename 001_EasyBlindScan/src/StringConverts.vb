' Converts text to and from bit strings through its UTF-16 bytes, and number strings between bases
' 2, 10 and 16. Convertir checks the Numero field's characters against the source base, then calls
' one pairwise helper. HexToBin and BinToHex go through the decimal helpers, one digit or one
' group of four at a time.
#Region "String Converts"
Public Class StringConverts
    Public Numero As String
    Public DeBase, tobase As Integer

    Function TextToBinary(ByVal Text As String, Optional ByVal Separator As String = " ") As String
        Dim builder As New System.Text.StringBuilder
        Dim bArray() As Byte
        Dim b As Byte
        Dim i As Integer

        ' Unicode is UTF-16 little-endian, so "A" gives "01000001" and "00000000", each followed
        ' by Separator, the last one too.
        bArray = System.Text.Encoding.Unicode.GetBytes(Text)
        For i = 0 To bArray.Length - 1
            b = bArray(i)
            builder.Append(Convert.ToString(b, 2).PadLeft(8, "0"))
            builder.Append(Separator)
        Next
        Return builder.ToString
    End Function

    Function BinaryToText(ByVal BinaryText As String) As String
        Dim bArray() As Byte
        Dim new_text As String
        Dim j As Integer
        ' Any separator is dropped along with every other character that is not a bit. Bits past
        ' the last full group of 8 are ignored, so fewer than 8 bits gives "".
        new_text = System.Text.RegularExpressions.Regex.Replace(BinaryText, "[^01]", "")
        ReDim bArray(new_text.Length \ 8 - 1)
        For j = 0 To bArray.Length - 1
            bArray(j) = Convert.ToByte(new_text.Substring(j * 8, 8), 2)
        Next
        Return System.Text.Encoding.Unicode.GetString(bArray)
    End Function

    Function HexToDec(ByVal HexStr As String) As Double
        Dim i As Integer, ch As String, ex As Double, v As Double
        ex = 1 : v = 0
        ' Digits are read from the right, with weight ex growing by 16: "1F" gives 15 + 1*16 = 31.
        ' Any non-hex character, or an empty string, gives 0.
        For i = Len(HexStr) To 1 Step -1
            ch = Mid(HexStr, i, 1)
            If ch >= "0" And ch <= "9" Then
                v = v + Val(ch) * ex
            ElseIf ch >= "A" And ch <= "F" Then
                v = v + (Asc(ch) - Asc("A") + 10) * ex
            ElseIf ch >= "a" And ch <= "f" Then
                v = v + (Asc(ch) - Asc("a") + 10) * ex
            Else
                Return 0
            End If
            ex = ex * 16
        Next
        Return v
    End Function

    Function DecToHex(ByVal DecNum As Double) As String
        Dim ch As String
        Dim q As Integer
        DecToHex = ""
        While DecNum <> 0
            ' Remainders come out lowest first and are prepended: 31 gives "F", then 31 \ 16 = 1
            ' gives "1", so the result is "1F"; 0 gives "0".
            q = DecNum Mod 16
            If q <= 9 Then
                ch = Chr(Asc(CStr(q)))
                DecToHex = ch & DecToHex
            Else
                ch = Chr(Asc("A") + q - 10)
                DecToHex = ch & DecToHex
            End If
            DecNum = DecNum \ 16
        End While
        If DecToHex = "" Then DecToHex = "0"
    End Function

    Function DecToBin(ByVal DecNum As Double) As String
        DecToBin = ""
        While DecNum <> 0
            If DecNum Mod 2 = 1 Then
                DecToBin = "1" & DecToBin
            Else
                DecToBin = "0" & DecToBin
            End If
            DecNum = DecNum \ 2
        End While
        ' Only zero is padded to four places; 5 gives "101".
        If DecToBin = "" Then DecToBin = "0000"
    End Function

    Function BinToDec(ByVal BinStr As String) As Double
        Dim i As Integer, ex As Double, v As Double
        ex = 1 : v = 0
        For i = Len(BinStr) To 1 Step -1
            ' Any character other than "1" counts as a zero bit that still moves the weight: "101"
            ' gives 5.
            If Mid(BinStr, i, 1) = "1" Then v = v + ex
            ex = ex * 2
        Next
        BinToDec = v
    End Function

    Function HexToBin(ByVal HexStr As String) As String
        Dim i As Integer
        HexToBin = ""
        For i = 1 To Len(HexStr)
            ' Each hex digit is converted alone and keeps the width DecToBin gives it.
            HexToBin = HexToBin & DecToBin(HexToDec(Mid(HexStr, i, 1)))
        Next
    End Function

    Function BinToHex(ByVal BinStr As String) As String
        Dim i As Integer
        BinToHex = ""
        ' Groups of four are cut from the left, so a short last group is read alone: "10110" gives
        ' "B" then "0".
        For i = 1 To Len(BinStr) Step 4
            BinToHex = BinToHex & DecToHex(BinToDec(Mid(BinStr, i, 4)))
        Next
    End Function

    ''' <summary>
    ''' The parameters hide the DeBase and tobase fields. The function returns Nothing when Numero
    ''' fails the check or when the base pair has no case below. Source bases other than 2, 10 and
    ''' 16 skip the check.
    ''' </summary>
    Function Convertir(ByVal numToConvert As Object, ByVal DeBase As Integer, ByVal tobase As Integer)
        Select Case DeBase
            Case 2
                ' The check reads Numero, not numToConvert, so it covers the value only when the
                ' caller sets both to the same text.
                If Not Solo(Me.Numero, "01") Then
                    MessageBox.Show("Base 2 sólo puede contener 0 y 1")
                    Exit Function
                End If
            Case 10
                If Not Solo(Me.Numero, "0123456789") Then
                    MessageBox.Show("Base 10 sólo puede contener de '0' a '9'.")
                    Exit Function
                End If
            Case 16
                If Not Solo(Me.Numero, "0123456789ABCDEFabcdef") Then
                    MessageBox.Show("La Base 16 sólo puede contener  de '0' a '9' y de 'A' a 'F' o de 'a' a 'f'.")
                    Exit Function
                End If

        End Select


        If DeBase = tobase Then
            Convertir = numToConvert
        Else
            Select Case DeBase
                Case 2
                    Select Case tobase
                        Case 10
                            Convertir = BinToDec(numToConvert)
                        Case 16
                            Convertir = _
                            BinToHex(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

                Case 10
                    Select Case tobase
                        Case 2
                            Convertir = DecToBin(numToConvert)
                        Case 16
                            Convertir = DecToHex(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

                Case 16
                    Select Case tobase
                        Case 2
                            Convertir = HexToBin(numToConvert)
                        Case 10
                            Convertir = HexToDec(numToConvert)
                        Case Else
                            'ERROR	
                    End Select

            End Select

        End If

    End Function

    ''' <summary>
    ''' Returns True when every character of s occurs in pattern, compared case-sensitively; an
    ''' empty s gives True.
    ''' </summary>
    Private Function Solo(ByVal s As String, ByVal pattern As String) As Boolean
        Dim r As Boolean = True
        Dim i As Integer
        For i = 1 To Len(s)
            If InStr(1, pattern, Mid(s, i, 1), CompareMethod.Binary) = 0 Then GoTo outnumvalido
        Next i
        GoTo inumvalido
outnumvalido:
        r = False
inumvalido:
        Return r
    End Function

End Class
#End Region
