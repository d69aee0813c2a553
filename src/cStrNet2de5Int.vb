Option Explicit On 
Public Class cStrNet2de5Int

    ' Chr maps codes above 127 through the ANSI code page, whose data .NET holds only once this
    ' provider is registered.
    Shared Sub New()
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
    End Sub

#Region " Código Gerado pela Engenharia do Conhecimento "


    ''' <summary>
    ''' Encodes the digits as given, with no check digit. Empty or all non-digit input returns just
    ''' the start and end characters plus a space.
    ''' </summary>
    Public Function Cod2de5Int(ByVal newValue As String) As String
        Dim n As Integer
        Dim StrOut As String
        Dim StrTempOut As String

        ' Remove spaces from start and end of the string
        StrTempOut = RTrim(LTrim(newValue))

        StrOut = ""

        'Test if is a number
        Dim StrAux As String
        StrAux = ""
        ' Keeps only characters that IsNumeric accepts one at a time, so letters and separators
        ' are dropped.
        For n = 1 To Len(StrTempOut)
            If IsNumeric(Mid(StrTempOut, n, 1)) Then StrAux = StrAux & Mid(StrTempOut, n, 1)
        Next
        StrTempOut = StrAux
        '-------------------
        ' If nr Chars = Odd add '0' before de number
        If Len(StrTempOut) Mod 2 = 1 Then StrTempOut = "0" & StrTempOut

        Dim startchar As String
        Dim endchar As String
        startchar = Chr(203) 'NOT CODE C
        endchar = Chr(201)   'NOT CODE C
        Dim pair As String

        ' Every two digits become one font character. The length was made even above, so no pair
        ' is cut short.
        For n = 1 To Len(StrTempOut) Step 2
            pair = Mid(StrTempOut, n, 2)

            Dim ad As Integer
            ad = 0

            ' pair is a string, so these tests compare it numerically and "01" equals 1. Pairs 00
            ' and 02 to 93 map straight to Chr(33) to Chr(126). The listed pairs are moved
            ' elsewhere: 01 gives 1+33+159 = Chr(193), and 99 gives 99+33+99 = Chr(231).
            If pair = 1 Then ad = 159
            If pair = 94 Then ad = 107
            If pair = 95 Then ad = 98
            If pair = 96 Then ad = 62
            If pair = 97 Then ad = 97
            If pair = 98 Then ad = 108
            If pair = 99 Then ad = 99

            ' The string pair is added numerically, so "12" gives Chr(45). Codes above 127 come
            ' from the current ANSI code page, so the output depends on it.
            StrOut = StrOut & Chr(pair + 33 + ad)

        Next

        'Termina e devolve o codigo de barras
        Cod2de5Int = startchar & StrOut & endchar & " "
    End Function

    ''' <summary>
    ''' Appends a modulo 10 check digit, then encodes. Empty input still gets check digit 0, padded
    ''' to "00".
    ''' </summary>
    Public Function Cod2de5IntMod10(ByVal newValue As String) As String
        Dim n As Integer
        Dim Str As String
        Dim StrOut As String
        Dim StrTempOut As String

        ' Remove spaces from start and end of the string
        StrTempOut = RTrim(LTrim(newValue))

        StrOut = ""

        ' Calculate Digit Mod 10
        Dim StrAux As String
        StrAux = ""
        For n = 1 To Len(StrTempOut)
            If IsNumeric(Mid(StrTempOut, n, 1)) Then StrAux = StrAux & Mid(StrTempOut, n, 1)
        Next
        StrTempOut = StrAux

        Dim nweight As Integer
        nweight = 3
        Dim nresult As Integer
        nresult = 0
        For n = Len(StrTempOut) To 1 Step -1
            Str = Mid(StrTempOut, n, 1)
            nresult = nresult + CDbl(Str) * nweight
            ' Weights alternate 3, 1, 3 and so on, starting from the rightmost digit.
            nweight = 4 - nweight
        Next
        ' For "123" the sum is 3*3 + 2*1 + 1*3 = 14, the remainder is 4 and the check digit is 6,
        ' giving "1236". The check digit is added before the odd-length padding, so the padding
        ' counts it.
        n = nresult Mod 10
        If n <> 0 Then
            StrTempOut = StrTempOut & (10 - n)
        Else
            StrTempOut = StrTempOut & "0"
        End If

        '-------------------
        '-------------------
        ' If nr Chars = Odd add '0' before de number
        If Len(StrTempOut) Mod 2 = 1 Then StrTempOut = "0" & StrTempOut

        Dim startchar As String
        Dim endchar As String
        startchar = Chr(203) 'NOT CODE C
        endchar = Chr(201)   'NOT CODE C
        Dim pair As String

        For n = 1 To Len(StrTempOut) Step 2
            pair = Mid(StrTempOut, n, 2)

            Dim ad As Integer
            ad = 0

            If pair = 1 Then ad = 159
            If pair = 94 Then ad = 107
            If pair = 95 Then ad = 98
            If pair = 96 Then ad = 62
            If pair = 97 Then ad = 97
            If pair = 98 Then ad = 108
            If pair = 99 Then ad = 99

            StrOut = StrOut & Chr(pair + 33 + ad)

        Next

        'Termina e devolve o codigo de barras
        Cod2de5IntMod10 = startchar & StrOut & endchar & " "
    End Function

    ''' <summary>
    ''' Appends a modulo 11 check digit with weights up to 7, then encodes.
    ''' </summary>
    Public Function Cod2de5IntMod11Base7(ByVal newValue As String) As String
        Dim n As Integer
        Dim Str As String
        Dim StrOut As String
        Dim StrTempOut As String

        ' Remove spaces from start and end of the string
        StrTempOut = RTrim(LTrim(newValue))

        StrOut = ""

        'Test if number
        Dim StrAux As String
        StrAux = ""
        For n = 1 To Len(StrTempOut)
            If IsNumeric(Mid(StrTempOut, n, 1)) Then StrAux = StrAux & Mid(StrTempOut, n, 1)
        Next
        StrTempOut = StrAux

        ' Calculate Digit Mod 11
        Dim nweight As Integer
        nweight = 2
        Dim nresult As Integer
        nresult = 0
        For n = Len(StrTempOut) To 1 Step -1
            Str = Mid(StrTempOut, n, 1)
            nresult = nresult + CDbl(Str) * nweight
            ' Weights cycle 2 to 7 from the rightmost digit, then restart at 2.
            nweight = nweight + 1
            If nweight = 8 Then
                nweight = 2
            End If
        Next
        ' A remainder of 0 or 1 gives check digit 0, otherwise 11 minus the remainder. For "123"
        ' the sum is 3*2 + 2*3 + 1*4 = 16, the remainder is 5 and the check digit is 6.
        n = nresult Mod 11
        If n = 0 Or n = 1 Then
            StrTempOut = StrTempOut & "0"
        Else
            StrTempOut = StrTempOut & (11 - n)
        End If

        '-------------------
        ' If nr Chars = Odd add '0' before de number
        If Len(StrTempOut) Mod 2 = 1 Then StrTempOut = "0" & StrTempOut

        Dim startchar As String
        Dim endchar As String
        startchar = Chr(203) 'NOT CODE C
        endchar = Chr(201)   'NOT CODE C
        Dim pair As String

        For n = 1 To Len(StrTempOut) Step 2
            pair = Mid(StrTempOut, n, 2)

            Dim ad As Integer
            ad = 0

            If pair = 1 Then ad = 159
            If pair = 94 Then ad = 107
            If pair = 95 Then ad = 98
            If pair = 96 Then ad = 62
            If pair = 97 Then ad = 97
            If pair = 98 Then ad = 108
            If pair = 99 Then ad = 99

            StrOut = StrOut & Chr(pair + 33 + ad)

        Next

        'Termina e devolve o codigo de barras
        Cod2de5IntMod11Base7 = startchar & StrOut & endchar & " "
    End Function

    ''' <summary>
    ''' Appends a modulo 11 check digit with weights up to 9, then encodes.
    ''' </summary>
    Public Function Cod2de5IntMod11Base9(ByVal newValue As String) As String
        Dim n As Integer
        Dim Str As String
        Dim StrOut As String
        Dim StrTempOut As String

        ' Remove spaces from start and end of the string
        StrTempOut = RTrim(LTrim(newValue))

        StrOut = ""

        'Test if number
        Dim StrAux As String
        StrAux = ""
        For n = 1 To Len(StrTempOut)
            If IsNumeric(Mid(StrTempOut, n, 1)) Then StrAux = StrAux & Mid(StrTempOut, n, 1)
        Next
        StrTempOut = StrAux

        ' Calculate Digit Mod 11
        Dim nweight As Integer
        nweight = 2
        Dim nresult As Integer
        nresult = 0
        For n = Len(StrTempOut) To 1 Step -1
            Str = Mid(StrTempOut, n, 1)
            nresult = nresult + CDbl(Str) * nweight
            ' Same as the base 7 version, but weights cycle 2 to 9.
            nweight = nweight + 1
            If nweight = 10 Then
                nweight = 2
            End If
        Next
        n = nresult Mod 11
        If n = 0 Or n = 1 Then
            StrTempOut = StrTempOut & "0"
        Else
            StrTempOut = StrTempOut & (11 - n)
        End If

        '-------------------
        ' If nr Chars = Odd add '0' before de number
        If Len(StrTempOut) Mod 2 = 1 Then StrTempOut = "0" & StrTempOut

        Dim startchar As String
        Dim endchar As String
        startchar = Chr(203) 'NOT CODE C
        endchar = Chr(201)   'NOT CODE C
        Dim pair As String

        For n = 1 To Len(StrTempOut) Step 2
            pair = Mid(StrTempOut, n, 2)

            Dim ad As Integer
            ad = 0

            If pair = 1 Then ad = 159
            If pair = 94 Then ad = 107
            If pair = 95 Then ad = 98
            If pair = 96 Then ad = 62
            If pair = 97 Then ad = 97
            If pair = 98 Then ad = 108
            If pair = 99 Then ad = 99

            StrOut = StrOut & Chr(pair + 33 + ad)

        Next

        'Termina e devolve o codigo de barras
        Cod2de5IntMod11Base9 = startchar & StrOut & endchar & " "
    End Function


#End Region


End Class
