' Builds pattern strings of '0', '1' and '2' characters for several linear barcode types (EAN-13,
' EAN-8, EAN-2, EAN-5, UPC-E, interleaved 2 of 5, Code 39, Codabar, Code 128 and EAN-128), and
' computes check digits. The constructor fills lookup tables indexed by digit, digit pair or
' symbol value. Each *_Bitmuster function joins those table entries between fixed start, middle
' and end sequences, and returns an empty string if an exception is raised. EAN5_Bitmuster calls
' Prüfziffer_berechnen to choose its parity row, while EAN13_Bitmuster and EAN8_Bitmuster take the
' check digit as part of their input. EAN-128 output needs calls in order: EAN128Start resets the
' shared element array, EAN128Add is called once per element, and EAN128Ende encodes everything
' stored so far.
Option Strict Off
Option Explicit On
Option Compare Binary
''' <summary>
''' Instances keep one piece of changing state, mvarEAN128Data, which holds the EAN-128 elements
''' between calls; the lookup tables are only written by the constructor.
''' </summary>
Friend Class cBarcode
    ''' <summary>
    ''' The numbering matches the intType codes that Prüfziffer_berechnen switches on, from 1 for
    ''' EAN-13 up to 10 for Codabar.
    ''' </summary>
    Private Enum pTypeBarcode
        EAN13 = 1
        UPC_A = 2
        UPC_E = 3
        EAN2 = 4
        EAN5 = 5
        EAN8 = 6
        Code25Interleaved = 7
        Code39 = 8
        Code128 = 9
        CODABAR = 10
    End Enum
    'EAN 13 Arrays
    Private strEanFormat_A() As String
    ''' <summary>
    ''' Sets A, B and C each hold ten 7-character patterns indexed by digit value 0-9; A and B are
    ''' used for left-hand or supplement digits, and C for the right-hand EAN digits.
    ''' </summary>
    Private strEanFormat_B() As String
    ''' <summary>
    ''' Indexed by digit value in the same way as set A, so a digit's pattern differs only by which
    ''' set is chosen.
    ''' </summary>
    Private strEanFormat_C() As String
    ''' <summary>
    ''' Ten parity strings of six letters each, selected by the leading EAN-13 digit; letter k tells
    ''' whether the k-th left-hand digit comes from set A or set B.
    ''' </summary>
    Private strEanFormat_AB() As String
    'EAN 2 und 5 Arrays
    Private strEan5Format() As String
    'EAN UPCE Array
    Private strUPCEFormat() As String
    'Code 25 Array
    Private str25iFormat() As String
    'Code 39 Array
    Private strCode39() As String
    'Code 128 Array
    Private strCode128() As String
    'Codabar
    Private strCodabar() As String

#Region "Private Const..."
    'UPC_EAN A
    Private Const strCodeI As String = "202"
    ''' <summary>
    ''' strCodeI opens EAN-13, EAN-8 and UPC-E output, and strCodeM is placed between the left and
    ''' right halves of EAN-13 and EAN-8.
    ''' </summary>
    Private Const strCodeM As String = "02020"
    'Code 39
    Private Const strCode39_Ende As String = "1001011011010"
    ''' <summary>
    ''' Holds the 43 Code 39 characters in table order; a character's 0-based position here is both
    ''' its index into strCode39 and its value in the mod-43 checksum.
    ''' </summary>
    Private Const strCode39_total As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"

#End Region

    ''' <summary>
    ''' Every encoding function depends on the tables filled here, and all of them are indexed from
    ''' 0. The Code 39 table holds 43 entries in strCode39_total order. The Codabar table holds 20
    ''' entries in the order of "1234567890-$:/.+ABCD". The interleaved 2 of 5 table holds 100
    ''' entries, one for each pair value 00-99. The Code 128 table holds entries for symbol values
    ''' 0-106.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Sub New()
        'EAN 13 Arrays
        strEanFormat_A = New String() {"0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011"}
        ' Set B, indexed by digit value, and used wherever a parity string holds the letter "B".
        strEanFormat_B = New String() {"0100111", "0110011", "0011011", "0100001", "0011101", "0111001", "0000101", "0010001", "0001001", "0010111"}
        ' Set C patterns, used only for the right half of EAN-13 and EAN-8.
        strEanFormat_C = New String() {"1110010", "1100110", "1101100", "1000010", "1011100", "1001110", "1010000", "1000100", "1001000", "1110100"}
        ' For example, a leading digit 0 selects "AAAAAA", so all six left digits come from set A.
        ' The EAN-5 and UPC-E parity tables below work the same way but are indexed by the check
        ' value.
        strEanFormat_AB = New String() {"AAAAAA", "AABABB", "AABBAB", "AABBBA", "ABAABB", "ABBAAB", "ABBBAA", "ABABAB", "ABABBA", "ABBABA"}

        'EAN 2 und 5 Arrays
        strEan5Format = New String() {"BBAAA", "BABAA", "BAAAB", "ABBAA", "AABBA", "BBAAB", "BBBAA", "BABAB", "BABBA", "BBABA"}
        'EAN UPCE Array
        strUPCEFormat = New String() {"BBBAAA", "BBABAA", "BBAABA", "BBAAAB", "BABBAA", "BAABBA", "BAAABB", "BABABA", "BABAAB", "BAABAB"}
        'Code 25 interleaved Array
        str25iFormat = New String() {"10101100110010", "10010110110100", "10100110110100", "10010011011010", "10101100110100", "10010110011010", "10100110011010", "10101101100100", "10010110110010", "10100110110010", _
        "11010100100110", "11001010101100", "11010010101100", "11001001010110", "11010100101100", "11001010010110", "11010010010110", "11010101001100", "11001010100110", "11010010100110", _
        "10110100100110", "10011010101100", "10110010101100", "10011001010110", "10110100101100", "10011010010110", "10110010010110", "10110101001100", "10011010100110", "10110010100110", _
        "11011010010010", "11001101010100", "11011001010100", "11001100101010", "11011010010100", "11001101001010", "11011001001010", "11011010100100", "11001101010010", "11011001010010", _
        "10101100100110", "10010110101100", "10100110101100", "10010011010110", "10101100101100", "10010110010110", "10100110010110", "10101101001100", "10010110100110", "10100110100110", _
        "11010110010010", "11001011010100", "11010011010100", "11001001101010", "11010110010100", "11001011001010", "11010011001010", "11010110100100", "11001011010010", "11010011010010", _
        "10110110010010", "10011011010100", "10110011010100", "10011001101010", "10110110010100", "10011011001010", "10110011001010", "10110110100100", "10011011010010", "10110011010010", _
        "10101001100110", "10010101101100", "10100101101100", "10010010110110", "10101001101100", "10010100110110", "10100100110110", "10101011001100", "10010101100110", "10100101100110", _
        "11010100110010", "11001010110100", "11010010110100", "11001001011010", "11010100110100", "11001010011010", "11010010011010", "11010101100100", "11001010110010", "11010010110010", _
        "10110100110010", "10011010110100", "10110010110100", "10011001011010", "10110100110100", "10011010011010", "10110010011010", "10110101100100", "10011010110010", "10110010110010"}
        'Code 39 Array
        strCode39 = New String() {"101001101101", "110100101011", "101100101011", "110110010101", "101001101011", "110100110101", "101100110101", "101001011011", "110100101101", "101100101101", _
            "110101001011", "101101001011", "110110100101", "101011001011", "110101100101", "101101100101", "101010011011", "110101001101", "101101001101", "101011001101", _
            "110101010011", "101101010011", "110110101001", "101011010011", "110101101001", "101101101001", "101010110011", "110101011001", "101101011001", "101011011001", _
            "110010101011", "100110101011", "110011010101", "100101101011", "110010110101", "100110110101", "100101011011", "110010101101", "100110101101", "100100100101", _
            "100100101001", "100101001001", "101001001001"}

        'Codabar
        strCodabar = New String() {"101011001", "101001011", "110010101", "101101001", "110101001", "100101011", "100101101", "100110101", "110100101", "101010011", _
            "101001101", "101100101", "1101011011", "1101101011", "1101101101", "1011011011", "1011001001", "1001001011", "1010010011", "1010011001"}

        'Code 128 Array
        strCode128 = New String() {"11011001100", "11001101100", "11001100110", "10010011000", "10010001100", "10001001100", "10011001000", "10011000100", "10001100100", "11001001000", _
        "11001000100", "11000100100", "10110011100", "10011011100", "10011001110", "10111001100", "10011101100", "10011100110", "11001110010", "11001011100", "11001001110", "11011100100", _
        "11001110100", "11101101110", "11101001100", "11100101100", "11100100110", "11101100100", "11100110100", "11100110010", "11011011000", "11011000110", "11000110110", "10100011000", _
        "10001011000", "10001000110", "10110001000", "10001101000", "10001100010", "11010001000", "11000101000", "11000100010", "10110111000", "10110001110", "10001101110", "10111011000", _
        "10111000110", "10001110110", "11101110110", "11010001110", "11000101110", "11011101000", "11011100010", "11011101110", "11101011000", "11101000110", "11100010110", "11101101000", _
        "11101100010", "11100011010", "11101111010", "11001000010", "11110001010", "10100110000", "10100001100", "10010110000", "10010000110", "10000101100", "10000100110", "10110010000", _
        "10110000100", "10011010000", "10011000010", "10000110100", "10000110010", "11000010010", "11001010000", "11110111010", "11000010100", "10001111010", "10100111100", "10010111100", _
        "10010011110", "10111100100", "10011110100", "10011110010", "11110100100", "11110010100", "11110010010", "11011011110", "11011110110", "11110110110", "10101111000", "10100011110", _
        "10001011110", "10111101000", "10111100010", "11110101000", "11110100010", "10111011110", "10111101110", "11101011110", "11110101110", "11010000100", "11010010000", "11010011100", _
        "1100011101011"}
    End Sub

    ''' <summary>
    ''' The first Select trims the input to the data length with no check digit and left-pads it
    ''' with zeros, for example EAN-13 "123" becomes "000000000123". The second Select computes the
    ''' check character. The function returns an empty string for types 4, 9 and 10, for unknown
    ''' types, and when an exception is caught, because the result is set to "" before the Try.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function Prüfziffer_berechnen(ByVal intType As Short, ByVal strZeichenfolge As String) As String
        'Berechnet die Prüfziffer für die angegebene Zeichenfolge
        'intType       1 = EAN 13, 2 = UPCA, 3 = UPCA2, 5 = EAN 5, 6 = EAN 8, 7 = 25i, 8 = Code 39, 9 = Code 128
        'strZeichenfolge = Zeichen für die Berechnung der Prüfziffer
        Dim intTmp2 As Short, intTmp3 As Short, intTmp4 As Short
        Dim intI As Short, intChecksum As Short, strTmp As String
        Prüfziffer_berechnen = ""
        Try
            'Andere Länge als die Werte von intType erlauben
            Select Case intType
                Case 1
                    'EAN 13
                    strTmp = Left(strZeichenfolge, 12)
                    strTmp = Right("000000000000000" & strTmp, 12)
                Case 2, 3
                    'UPC A und UPC A2
                    strTmp = Left(strZeichenfolge, 11)
                    strTmp = Right("000000000000000" & strTmp, 11)
                Case 6
                    'EAN 8
                    strTmp = Left(strZeichenfolge, 7)
                    strTmp = Right("000000000000000" & strTmp, 7)
                Case 5
                    'Preisauszeichnung EAN5
                    strTmp = Left(strZeichenfolge, 5)
                    strTmp = Right("000000000000000" & strTmp, 5)
                ' For type 7, an even-length input is taken to already end in its check position,
                ' so the last character is dropped. An odd-length input is used as it stands.
                Case 7
                    'Prüfziffer ohne Prüfzeichen
                    If Len(strZeichenfolge) Mod 2 = 0 Then
                        strTmp = Left(strZeichenfolge, Len(strZeichenfolge) - 1)
                    Else
                        strTmp = strZeichenfolge
                    End If
                ' Code 39 and Code 128 leave strTmp unset. The Code 39 branch below reads
                ' strZeichenfolge directly instead.
                Case 8 'Code 39
                Case 9 'Code 128
            End Select

            Select Case intType
                Case 1, 2, 3, 6, 7    'EAN 13, UPC A, UPC A2, EAN 8, 25 iTF
                    intTmp3 = 0
                    intTmp2 = 0
                    intTmp4 = 0
                    ' Digits are weighted from the right: the rightmost digit and every second
                    ' digit to its left are summed into intTmp2, which is later multiplied by 3,
                    ' and the others are summed into intTmp3. Val of a non-digit character is 0.
                    For intI = Len(strTmp) To 1 Step -1
                        intTmp4 = intTmp4 + 1
                        If intTmp4 Mod 2 = 1 Then
                            intTmp2 = intTmp2 + Val(Mid(strTmp, intI, 1))
                        Else
                            intTmp3 = intTmp3 + Val(Mid(strTmp, intI, 1))
                        End If
                    Next
                    ' Worked example for EAN-8 "1234567": digits 7, 5, 3 and 1 sum to 16, times 3
                    ' is 48; digits 6, 4 and 2 sum to 12; the total is 60. 60 Mod 10 is 0, so 10 -
                    ' 0 gives 10, which the next lines turn into check digit 0.
                    intChecksum = (intTmp2 * 3) + intTmp3
                    intChecksum = 10 - (intChecksum Mod 10)
                    If intChecksum = 10 Then intChecksum = 0
                    ' Str puts a leading space in front of non-negative numbers, so Right takes
                    ' just the digit.
                    Prüfziffer_berechnen = Right$(Str(intChecksum), 1)
                Case 5   'EAN 5 Prüfziffer
                    intTmp3 = 0
                    intTmp2 = 0
                    intTmp4 = 0
                    For intI = Len(strTmp) To 1 Step -1
                        intTmp4 = intTmp4 + 1
                        If intTmp4 Mod 2 = 1 Then
                            intTmp2 = intTmp2 + Val(Mid(strTmp, intI, 1))
                        Else
                            intTmp3 = intTmp3 + Val(Mid(strTmp, intI, 1))
                        End If
                    Next
                    ' EAN-5 weights the digits 3 and 9 from the right and keeps only the last
                    ' digit of the sum, with no subtraction from 10. For "52495", (5+4+5)*3 +
                    ' (9+2)*9 = 42 + 99 = 141, which gives "1".
                    intChecksum = (intTmp2 * 3) + (intTmp3 * 9)
                    Prüfziffer_berechnen = Right$(Str(intChecksum), 1)
                Case 4
                    ' EAN 2 kennt keine Prüfziffernberechnung
                Case 8  'Code 39
                    ' The check value is the sum of each character's 0-based position in
                    ' strCode39_total, taken Mod 43 and mapped back to a character. For example
                    ' "AB" gives 10 + 11 = 21, which is "L". A character that is not in the set
                    ' adds -1, because InStr returns 0 for it.
                    intChecksum = 0
                    Dim strTmp2 As String
                    For intI = 1 To Len(strZeichenfolge)
                        strTmp2 = Mid(strZeichenfolge, intI, 1)
                        intChecksum = intChecksum + (InStr(1, strCode39_total, strTmp2, CompareMethod.Binary) - 1)
                    Next
                    intChecksum = intChecksum Mod 43
                    Prüfziffer_berechnen = Mid$(strCode39_total, (intChecksum) + 1, 1)
                Case 9  'Code 128
                Case 10  'Codabar
            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The input needs all 13 digits, including the check digit. The first digit is not drawn
    ''' itself; it only picks the A/B parity for digits 2-7. Digits 8-13 use set C. The result is 3
    ''' + 42 + 5 + 42 + 3 = 95 characters long. Missing positions read as "" and Val turns them into
    ''' digit 0.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function EAN13_Bitmuster(ByVal strZeichenfolge As String) As String
        Dim strTmp As String, strTmp2 As String, intI As Short, strTmp3 As String, intTmp As Short, intW As Short
        strTmp2 = strCodeI
        Try
            intW = Val(Left(strZeichenfolge, 1))
            For intI = 2 To 7
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                ' intI runs from 2 to 7, so intI - 1 walks positions 1-6 of the parity string. For
                ' example, a leading 4 selects "ABAABB", which puts digit 3 in set B.
                If Mid(strEanFormat_AB(intW), intI - 1, 1) = "A" Then
                    strTmp2 = strTmp2 & strEanFormat_A(intTmp)
                Else
                    strTmp2 = strTmp2 & strEanFormat_B(intTmp)
                End If
            Next
            'Präfix 02020 nach linker Seite
            strTmp2 = strTmp2 & strCodeM
            'Rechte Seite C Code
            For intI = 8 To 13
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                strTmp2 = strTmp2 & strEanFormat_C(intTmp)
            Next
            'Endungscode
            strTmp = strTmp2 & "202"
            ' The closing "202" is the same sequence as strCodeI, so the symbol ends the same way
            ' it starts.
            EAN13_Bitmuster = strTmp
        Catch ex As Exception
            EAN13_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' All eight digits, including the check digit, are encoded: digits 1-4 from set A and digits
    ''' 5-8 from set C, with no parity selection. The result is 67 characters long.
    ''' </summary>
    Public Function EAN8_Bitmuster(ByVal strZeichenfolge As String) As String
        Dim strTmp As String, strTmp2 As String, intI As Short, strTmp3 As String, intTmp As Short
        strTmp2 = strCodeI
        Try
            'Erste Zahl A
            For intI = 1 To 4
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                strTmp2 = strTmp2 & strEanFormat_A(intTmp)
            Next
            'Präfix 02020 nach linker Seite
            strTmp2 = strTmp2 & strCodeM
            'Rechte Seite C Code
            For intI = 5 To 8
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                strTmp2 = strTmp2 & strEanFormat_C(intTmp)
            Next
            'Endungscode
            strTmp = strTmp2 & "202"
            EAN8_Bitmuster = strTmp
        Catch ex As Exception
            EAN8_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' EAN-2 has no check digit. Its parity comes from the two-digit value Mod 4, and the result is
    ''' a 4-character start, two 7-character digit patterns, and the "01" separator between them,
    ''' for 20 characters in total.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function EAN2_Bitmuster(ByVal strZeichenfolge As String) As String
        'EAN 2 Bitmuster
        Dim strTmp As String, intZahl As Short, intZahl2 As Short
        Dim strPrüfziffer As String
        strTmp = ""
        strPrüfziffer = ""
        Try
            intZahl = Val(strZeichenfolge)
            ' This is intZahl Mod 4 written out by hand. For example, "34" gives 34 - 32 = 2,
            ' which selects "BA": digit 3 from set B and digit 4 from set A.
            intZahl2 = intZahl - ((intZahl \ 4) * 4)
            Select Case intZahl2
                Case 0
                    strPrüfziffer = "AA"
                Case 1
                    strPrüfziffer = "AB"
                Case 2
                    strPrüfziffer = "BA"
                Case 3
                    strPrüfziffer = "BB"
            End Select
            'Startcode
            strTmp = "1011"
            ' Left and Right each take one character. A one-character input such as "5" therefore
            ' encodes the same digit twice.
            intZahl = Val(Left(strZeichenfolge, 1))
            If Left(strPrüfziffer, 1) = "A" Then
                strTmp = strTmp & strEanFormat_A(intZahl)
            Else
                strTmp = strTmp & strEanFormat_B(intZahl)
            End If
            strTmp = strTmp & "01"
            intZahl = Val(Right(strZeichenfolge, 1))
            If Right(strPrüfziffer, 1) = "A" Then
                strTmp = strTmp & strEanFormat_A(intZahl)
            Else
                strTmp = strTmp & strEanFormat_B(intZahl)
            End If
            EAN2_Bitmuster = strTmp
        Catch ex As Exception
            EAN2_Bitmuster = ""
        End Try
    End Function

    <System.Diagnostics.DebuggerHidden()> Public Function EAN5_Bitmuster(ByVal strZeichenfolge As String) As String
        'EAN 5 Bitmuster
        Dim strTmp As String, intTmp As Short, intI As Short, intZahl As Short
        'Startcode
        strTmp = "1011"
        Try
            ' The EAN-5 check value is never drawn; it only selects the parity row. For "52495"
            ' the check is 1, which gives "BABAA". If the check is empty, Val returns 0 and row 0
            ' is used.
            intZahl = Val(Prüfziffer_berechnen(5, strZeichenfolge))
            For intI = 1 To 5
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                If Mid(strEan5Format(intZahl), intI, 1) = "A" Then
                    strTmp = strTmp & strEanFormat_A(intTmp)
                Else
                    strTmp = strTmp & strEanFormat_B(intTmp)
                End If
                ' The separator goes only between digits, so the output is 4 + 5*7 + 4*2 = 47
                ' characters long.
                If intI < 5 Then strTmp = strTmp & "01"
            Next
            EAN5_Bitmuster = strTmp
        Catch ex As Exception
            EAN5_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' The input is laid out as an 11-digit UPC-A number: position 1 is a number-system digit,
    ''' positions 2-6 are a five-digit manufacturer part, and positions 7-11 are a five-digit
    ''' product part. The function returns the six-digit zero-suppressed body that UPCE_Bitmuster
    ''' expects.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function UPCE_Berechnen(ByVal strZeichenfolge As String) As String
        Dim strStart As String, strMarke As String, strEnde As String
        Try
            strStart = Left(strZeichenfolge, 1)
            strMarke = Mid(strZeichenfolge, 2, 5)
            strEnde = Mid(strZeichenfolge, 7, 5)
            ' This test must come before the "00" test, because a manufacturer part such as
            ' "12000" also ends in "00". For example, "12000" with "00456" gives "12" & "456" &
            ' "0" = "124560".
            If Right(strMarke, 3) = "000" Or Right(strMarke, 3) = "100" Or Right(strMarke, 3) = "200" Then
                UPCE_Berechnen = Left(strMarke, 2) & Right(strEnde, 3) & Mid(strMarke, 3, 1)
            ElseIf Right(strMarke, 2) = "00" Then
                UPCE_Berechnen = Left(strMarke, 3) & Right(strEnde, 2) & "3"
            ElseIf Right(strMarke, 1) = "0" Then
                UPCE_Berechnen = Left(strMarke, 4) & Right(strEnde, 1) & "4"
            Else
                ' Any other manufacturer part is kept whole and followed by the last product
                ' digit, for example "12345" with "00007" gives "123457".
                UPCE_Berechnen = strMarke & Right(strEnde, 1)
            End If
        Catch ex As Exception
            UPCE_Berechnen = ""
        End Try
    End Function

    ''' <summary>
    ''' The parity of the six digits comes from strUPCEFormat(intPrüfziffer), so the check digit is
    ''' passed in rather than drawn. A value outside 0-9 raises an exception, which returns "". A
    ''' successful result is 3 + 42 + 6 = 51 characters long.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function UPCE_Bitmuster(ByVal strZeichenfolge As String, ByVal intPrüfziffer As Short) As String
        Dim strTmp As String, intTmp As Short, intI As Short
        strTmp = "202"
        Try
            'Arbeitsdatei ohne die Startmarken '0' und die Prüfziffer, die noch berechnet werden muss
            For intI = 1 To 6
                intTmp = Val(Mid(strZeichenfolge, intI, 1))
                If Mid$(strUPCEFormat(intPrüfziffer), intI, 1) = "A" Then
                    strTmp = strTmp & strEanFormat_A(intTmp)
                Else
                    strTmp = strTmp & strEanFormat_B(intTmp)
                End If
            Next
            'Entsprechender Barcode vorhanden
            UPCE_Bitmuster = strTmp & "020202"
            ' Exit Function stops the success value from being overwritten by the empty fallback
            ' after End Try.
            Exit Function
        Catch ex As Exception
        End Try
        UPCE_Bitmuster = ""
    End Function

    <System.Diagnostics.DebuggerHidden()> Public Function CODABAR_Bitmuster(ByVal strZeichenfolge As String) As String
        'BITMUSTER Code Barcode CODABAR
        Dim intI As Short, intW As Short, strTmp As String, strTmp2 As String
        Try
            ' The start character is the pattern for "A": its position in the character string is
            ' 17, which gives index 16. The same "A" pattern is appended again as the stop
            ' character.
            strTmp2 = strCodabar(InStr(1, "1234567890-$:/.+ABCD", "A", CompareMethod.Binary) - 1)
            For intI = 1 To Len(strZeichenfolge)
                strTmp = Mid$(strZeichenfolge, intI, 1)
                ' A character that is not in "1234567890-$:/.+ABCD" gives index -1. The array
                ' access then raises an exception and the function returns "".
                intW = InStr(1, "1234567890-$:/.+ABCD", strTmp, CompareMethod.Binary) - 1
                strTmp2 = strTmp2 & strCodabar(intW)
            Next
            CODABAR_Bitmuster = strTmp2 & strCodabar(InStr(1, "1234567890-$:/.+ABCD", "A", CompareMethod.Binary) - 1)
        Catch ex As Exception
            CODABAR_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' Each pair of digits is looked up as one value 00-99 in str25iFormat, between the fixed
    ''' "2020" start and "2202" end sequences.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function Code25_Bitmuster(ByVal strZeichenfolge As String) As String
        Dim strTmp As String, intI As Short, intW As Short
        strTmp = "2020"
        Try
            For intI = 1 To Len(strZeichenfolge) Step 2
                ' With an odd length, the last Mid returns a single digit d. Val turns it into
                ' value d, so it is encoded with the same pattern as the pair "0d".
                intW = Val(Mid(strZeichenfolge, intI, 2))
                strTmp = strTmp & str25iFormat(intW)
            Next
            Code25_Bitmuster = strTmp & "2202"
        Catch ex As Exception
            Code25_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' Data characters sit between two copies of strCode39_Ende, and each character's pattern is
    ''' followed by a "0" gap. The checksum from Prüfziffer_berechnen is not added here.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function Code39_Bitmuster(ByVal strZeichenfolge As String) As String
        Dim strTmp As String, intI As Short, intTmp As Short, strTmp2 As String
        strTmp = strCode39_Ende
        Dim strTmp3 As String
        strTmp3 = strTmp
        Try
            For intI = 1 To Len(strZeichenfolge)
                strTmp2 = Mid$(strZeichenfolge, intI, 1)
                ' The comparison is binary, so lowercase letters are not found and give index -1.
                ' The array access then raises an exception and the function returns "".
                intTmp = InStr(1, strCode39_total, strTmp2, CompareMethod.Binary) - 1
                strTmp3 = strTmp3 & strCode39(intTmp) & "0"
            Next
            Code39_Bitmuster = strTmp3 & strTmp
        Catch ex As Exception
            Code39_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' Digit-only input is encoded in Code C as digit pairs, and anything else in Code B one
    ''' character at a time. Both paths add the weighted Mod-103 check symbol and the stop symbol
    ''' 106.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function Code128_Bitmuster(ByVal strZeichenfolge As String) As String
        Dim intI As Short, intTmp As Short, intW As Short, strTmp As String
        Dim strTmp2 As String, intProduct As Integer, boolGefüllt As Boolean

        ' IsNumeric also accepts forms such as "1,5", "1E3" or "&H1F". The checks below, ending
        ' with the digits-only test, narrow the Code C path to plain digit strings. An empty
        ' string fails IsNumeric and goes to Code B.
        boolGefüllt = IsNumeric(strZeichenfolge)
        If boolGefüllt Then
            'Keine Exponentform zulassen
            If InStr(1, strZeichenfolge, ",", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, ".", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, "e", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, "E", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, "&", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, "H", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If InStr(1, strZeichenfolge, "h", CompareMethod.Binary) > 0 Then boolGefüllt = False
            If Not GetIsNumeric_0to9(strZeichenfolge) Then boolGefüllt = False
        End If

        Try
            If boolGefüllt = True Then
                'Auffüllen, wenn die Länge ungerade ist
                If Len(strZeichenfolge) Mod 2 > 0 Then strZeichenfolge = "0" & strZeichenfolge
                'C-Teil
                strTmp = strCode128(105)
                ' The start value 105 carries weight 1. intTmp starts at 0 and counts the pairs,
                ' so each pair value is weighted by its position. For "1234": 105 + 12*1 + 34*2 =
                ' 185, and 185 Mod 103 = 82 is the check symbol.
                intProduct = 105
                'Daten
                For intI = 1 To Len(strZeichenfolge) Step 2
                    intTmp = intTmp + 1
                    intW = Val(Mid(strZeichenfolge, intI, 2))
                    strTmp = strTmp & strCode128(intW)
                    intProduct = intProduct + (intW * intTmp)
                Next
            Else
                'B-Teil
                strTmp = strCode128(104)
                ' Start B has value 104, and each character is weighted by its position intI. For
                ' "AB": 104 + 33*1 + 34*2 = 205, and 205 Mod 103 = 102.
                intProduct = 104
                For intI = 1 To Len(strZeichenfolge)
                    strTmp2 = Mid$(strZeichenfolge, intI, 1)
                    ' The string lists ASCII 32 to 126 in order, so position minus 1 is the Code B
                    ' value: a space is 0 and "A" is 33. A character that is not listed gives -1,
                    ' and the array access then raises an exception, which returns "".
                    intTmp = InStr(1, " !" & Chr(34) & "#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~", strTmp2, CompareMethod.Binary) - 1
                    strTmp = strTmp & strCode128(intTmp)
                    intProduct = intProduct + (intTmp * intI)
                Next
            End If
            strTmp = strTmp & strCode128(intProduct Mod 103)
            ' Entry 106 is the only 13-character pattern in the table.
            strTmp = strTmp & strCode128(106)
            Code128_Bitmuster = strTmp
        Catch ex As Exception
            Code128_Bitmuster = ""
        End Try
    End Function

    ''' <summary>
    ''' Holds one EAN-128 element: its identifier, its value, whether the value is digits only, and
    ''' whether a separator symbol 102 should come before it.
    ''' </summary>
    Private Structure EAN128Data
        Dim strZeichenfolge As String
        Dim strAI As String
        Dim bolNum As Boolean
        Dim strCodeABC As String
        Dim bolFNC1 As Boolean
    End Structure

    ''' <summary>
    ''' EAN128Start leaves index 0 empty, so elements occupy 1 to UBound and EAN128Ende reads them
    ''' from 1.
    ''' </summary>
    Private mvarEAN128Data() As EAN128Data

    <System.Diagnostics.DebuggerHidden()> Public Sub EAN128Start()
        mvarEAN128Data = Nothing
        ' EAN128Start must run before EAN128Add. Otherwise the array is Nothing and UBound raises
        ' an exception there, which EAN128Add does not catch.
        ReDim mvarEAN128Data(0)
    End Sub

    <System.Diagnostics.DebuggerHidden()> Public Sub EAN128Add(ByVal strAI As String, ByVal strValue As String, ByVal bolFNC1 As Boolean)
        Dim boolNum As Boolean
        ' Only the value is tested. The identifier is not checked, and an empty value counts as
        ' numeric.
        boolNum = GetIsNumeric_0to9(strValue)

        ' The array grows by one element per call, and the new element is always written at the
        ' new upper bound.
        ReDim Preserve mvarEAN128Data(UBound(mvarEAN128Data) + 1)
        mvarEAN128Data(UBound(mvarEAN128Data)).strAI = strAI
        mvarEAN128Data(UBound(mvarEAN128Data)).strZeichenfolge = strValue
        mvarEAN128Data(UBound(mvarEAN128Data)).bolNum = boolNum
        mvarEAN128Data(UBound(mvarEAN128Data)).bolFNC1 = bolFNC1
    End Sub

    ''' <summary>
    ''' The function returns False at the first character that is not 0-9, because Exit Function
    ''' leaves the default value in place. An empty string returns True, since the loop body never
    ''' runs.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Private Function GetIsNumeric_0to9(ByVal strValue As String) As Boolean
        Dim intI As Integer, strTmp As String

        For intI = 1 To Len(strValue)
            strTmp = Mid(strValue, intI, 1)
            If InStr(1, "0123456789", strTmp, CompareMethod.Binary) = 0 Then Exit Function
        Next

        GetIsNumeric_0to9 = True
    End Function

    ''' <summary>
    ''' The output always opens with Start C and FNC1. intPos holds the weight of the last written
    ''' symbol and is raised before each new one. intCodeMode remembers the current code set across
    ''' elements, so a change of set is only emitted when it is needed. Any input outside the
    ''' expected sets ends in the Catch and returns "".
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Function EAN128Ende() As String
        Dim intI As Integer, intW As Integer, intTmp As Integer, strTmp As String, intCodeMode As Integer
        Dim strCode As String, boolNum As Boolean, strEAN As String
        Dim strTmp2 As String, intProduct As Integer, intPos As Integer, strTmp3 As String

        'Start Code 128 C
        intCodeMode = 3

        'Start Code 128 C insert
        strEAN = strCode128(105)
        'Start FNC1 (203)
        strEAN = strEAN & strCode128(102)
        'Prüfziffer-Startzahl berechnen
        intProduct = 105 + 102
        'Position der Daten
        intPos = 1

        Try
            ' With only EAN128Start called, UBound is 0, so the loop is skipped and only the
            ' start, FNC1, check and stop symbols are written.
            For intI = 1 To UBound(mvarEAN128Data)
                strTmp3 = mvarEAN128Data(intI).strZeichenfolge
                boolNum = mvarEAN128Data(intI).bolNum

                ' The separator symbol takes the next weight, just like a data symbol, so it
                ' changes the check value.
                If mvarEAN128Data(intI).bolFNC1 Then
                    'FNC1
                    intPos = intPos + 1
                    strCode = strCode128(102)
                    intProduct = intProduct + (102 * intPos)
                Else
                    strCode = ""
                End If

                strTmp2 = ""
                'Code rawählen (A, B oder C)
                If boolNum Then
                    'Ob Start bei C, ob nach Direktumschaltung
                    If intCodeMode <> 3 Then
                        ' This is only reached when the previous element left the encoder in Code
                        ' B. Symbol 99 switches back to C and takes its own weight.
                        intPos = intPos + 1
                        'Step C (99)
                        strCode = strCode & strCode128(99)
                        intProduct = intProduct + (99 * intPos)
                        intCodeMode = 3
                    End If

                    'Da nur Ziffernabfolge leichter ist es, das Bit-Muster in Code C auf zu fassen und eine Ziffer an der Stelle links zu ergänzen
                    If (Len(mvarEAN128Data(intI).strAI) + Len(strTmp3)) Mod 2 > 0 Then strTmp3 = "0" & strTmp3
                    ' The value is padded so that AI and value have even length together, e.g. AI
                    ' "10" and value "123" give "100123", which is then written as Code C pairs.
                    strTmp3 = mvarEAN128Data(intI).strAI & strTmp3

                    ' Each two-digit pair becomes one Code C symbol. For example, "01" has value
                    ' 1.
                    For intW = 1 To Len(strTmp3) Step 2
                        intPos = intPos + 1
                        intTmp = Val(Mid(strTmp3, intW, 2))
                        strTmp2 = strTmp2 & strCode128(intTmp)
                        intProduct = intProduct + (intTmp * intPos)
                    Next

                    ' The optional FNC1 and code switch come before the pairs, matching the order
                    ' in which their weights were counted.
                    strEAN = strEAN & strCode & strTmp2
                Else
                    'AI geht in Code C
                    If intCodeMode <> 3 Then
                        ' The identifier is always written in Code C, so a switch from B comes
                        ' first. strCode is appended to strEAN here, but the data symbols are
                        ' collected separately in strTmp2.
                        intPos = intPos + 1
                        strCode = strCode & strCode128(99)
                        intProduct = intProduct + (99 * intPos)
                        intCodeMode = 3
                    End If
                    strEAN = strEAN & strCode
                    If Len(mvarEAN128Data(intI).strAI) = 2 Then
                        ' A two-character AI is one Code C symbol. Any other length writes
                        ' characters 1-2 as one pair and passes the rest on ahead of the value.
                        intPos = intPos + 1
                        intTmp = Val(mvarEAN128Data(intI).strAI)

                        strEAN = strEAN & strCode128(intTmp)
                        'Prüfziffern Product+
                        intProduct = intProduct + (intTmp * intPos)
                    Else
                        'AI geht immer von C nach
                        '1. Stelle
                        intPos = intPos + 1
                        ' For an identifier longer than two characters, the first two characters
                        ' form one Code C symbol and the rest is put in front of the value, so it
                        ' goes through the mixed C/B loop below.
                        intTmp = Val(Mid(mvarEAN128Data(intI).strAI, 1, 2))

                        strEAN = strEAN & strCode128(intTmp)
                        'Prüfziffern Product+
                        intProduct = intProduct + (intTmp * intPos)
                        '2. Stelle
                        strTmp3 = Mid(mvarEAN128Data(intI).strAI, 3) & strTmp3
                    End If

                    'Keine Direktumschaltung mehr möglich!!!
                    'Code von AI fortführen
                    For intW = 1 To Len(strTmp3)
                        'a) Wert ist eine Ziffer, dann Code C
                        If GetIsNumeric_0to9(Mid(strTmp3, intW, 2)) And Len(Mid(strTmp3, intW, 2)) = 2 Then
                            ' A position starts a Code C pair only if the next two characters are
                            ' both digits. A single trailing digit, or a digit followed by a
                            ' letter, falls through to Code B.
                            If intCodeMode <> 3 Then
                                'Code C 99 Step nach hinten
                                'ACHTUNG: Prüfziffe dieser Zeile ändert sich bei Direktwechsel nicht
                                intPos = intPos + 1
                                strTmp2 = strTmp2 & strCode128(99)
                                intProduct = intProduct + (99 * intPos)
                                intCodeMode = 3
                            End If

                            intPos = intPos + 1
                            intTmp = Val(Mid(strTmp3, intW, 2))

                            'Code
                            strTmp2 = strTmp2 & strCode128(intTmp)
                            'Prüfziffern Product+
                            intProduct = intProduct + (intTmp * intPos)

                            ' This extra step, together with the loop's own step, moves past both
                            ' characters of the pair.
                            intW = intW + 1
                        Else
                            'b) Wert im Code B ist
                            If intCodeMode <> 2 Then
                                'ACHTUNG: Prüfziffe dieser Zeile ändert sich bei Direktwechsel nicht
                                intPos = intPos + 1
                                'Code B 100 Step nach hinten
                                strTmp2 = strTmp2 & strCode128(100)
                                'Prüfziffern Product+
                                intProduct = intProduct + (100 * intPos)
                                intCodeMode = 2
                            End If
                            ' Each non-pair character becomes one Code B symbol, and intCodeMode
                            ' stays at 2 until the next pair or the next numeric element.
                            strTmp = Mid(strTmp3, intW, 1)

                            intTmp = InStr(1, " !" & Chr(34) & "#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~", strTmp, CompareMethod.Binary) - 1
                            'Code
                            strTmp2 = strTmp2 & strCode128(intTmp)
                            ' Here intPos is raised after the symbol is appended but before its
                            ' weight is added, so the symbol still gets the next weight in
                            ' sequence.
                            intPos = intPos + 1
                            'Prüfziffern Product+
                            intProduct = intProduct + (intTmp * intPos)
                        End If
                    Next

                    strEAN = strEAN & strTmp2
                End If
            Next

            ' Worked example: one element with identifier "10" and value "AB", with no separator.
            ' The start symbols give 105 + 102 = 207. The identifier adds 10*2 to reach 227. The
            ' switch to B adds 100*3 to reach 527. "A" adds 33*4 to reach 659. "B" adds 34*5 to
            ' reach 829. 829 Mod 103 = 5, which is the check symbol.
            strEAN = strEAN & strCode128(intProduct Mod 103)
            EAN128Ende = strEAN & strCode128(106)
        Catch ex As Exception
            EAN128Ende = ""
        End Try

    End Function

End Class
