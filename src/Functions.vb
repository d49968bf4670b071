''' <summary>
''' Converts between text and the hex strings exchanged with a modem. Request packs text into
''' seven-bit hex octets through AsciiToPDU, PDUCode, GetBin and GetDec, while Encodetextsms and
''' Encodephone build hex text and swapped-digit numbers. decodphone, decoddate, decodmessSh and
''' decodmessLo read incoming hex that starts with the sender's digit count, and decodmessSh and
''' decodmessLo pass their text on to decodingAnsver. All four take the string ByRef and overwrite
''' it with a slice, so each call needs its own copy.
''' </summary>
Module Functions

    Public Function Request(ByVal tempRequest As String) As String
        Dim k As Integer
        Dim tempmas As String = ""
        ' The / division rounds halves to even: 12 characters give k = 2 and chunks 1-8, 9-12 and
        ' an empty one, which adds nothing.
        k = Len(tempRequest) / 8
        For i As Integer = 0 To k
            tempmas = tempmas & AsciiToPDU(Mid(tempRequest, i * 8 + 1, 8))
        Next
        Return tempmas
    End Function
    Public Function AsciiToPDU(ByVal sSource As String) As String
        Dim sBin As String = ""
        Dim sResult As String = ""
        Dim sHex As String = ""
        ' Each character becomes seven bits, most significant first, so character n sits at bits
        ' 7n-6 to 7n.
        For i As Integer = 1 To Len(sSource)
            sBin &= Functions.GetBin(Asc(Mid(sSource, i, 1)))
        Next
        ' Eight characters fill exactly seven octets, so a full group of 8 makes one octet fewer.
        For i As Integer = 1 To Len(sSource) - Len(sSource) \ 8
            sResult &= Functions.PDUCode(sBin, i, 7)
        Next
        ' Every octet is eight bits, so it yields exactly two hex digits: "AB" packs to 01000001
        ' and 00100001, giving "4121".
        For i As Integer = 1 To Len(sResult) Step 4
            sHex &= Hex(GetDec(Mid(sResult, i, 4)))
        Next
        Return sHex
    End Function
    Public Function PDUCode(ByVal Bin As String, ByVal Octet As Integer, ByVal CharBits As Integer) As String
        Dim sM1 As String = ""
        Dim sM2 As String = ""
        Dim sM As String = ""
        ' Octet i takes the lowest i bits of character i+1, then the highest 8-i bits of character
        ' i; for i = 1 that is bit 14 followed by bits 1-7.
        sM1 = Mid(Bin, CharBits * Octet + (CharBits - Octet + 1), Octet)
        sM2 = Mid(Bin, CharBits * Octet - CharBits + 1, CharBits - Octet + 1)
        sM = sM1 & sM2
        ' Near the end of the text sM1 is short or empty, so zeros fill the octet.
        Do Until Len(sM) = 8
            sM = "0" & sM
        Loop
        Return sM
    End Function
    Public Function GetBin(ByRef Dec As Double) As String
        Dim Bin As String = ""
        If Dec = 0 Then
            Return "0000000"
        End If
        ' A fractional half means a remainder bit of 1, prepended each time; 65 yields 1000001.
        Do While Dec >= 1
            Dec = Int(Dec) / 2
            If Dec = Int(Dec) Then
                Bin = 0 & Bin
            Else
                Bin = 1 & Bin
            End If
        Loop
        Do Until Len(Bin) >= 7
            Bin = "0" & Bin
        Loop
        Return Bin
    End Function
    Public Function GetDec(ByVal Bin As String) As Integer
        Dim Pow As Integer = Len(Bin) - 1
        Dim Dec As Integer
        ' Bits are read most significant first, so "1010" sums 8 + 2 = 10.
        For i As Integer = 1 To Len(Bin)
            If CInt(Mid(Bin, i, 1)) = 1 Then
                Dec += 2 ^ Pow
            End If
            Pow = Pow - 1
        Next
        Return Dec
    End Function

    Public Function decodingAnsver(ByVal USSDCode As String, ByVal textLong As Integer) As String

        Dim decodedText As String = ""
        ' Four hex digits make one UTF-16 character, and textLong counts hex digits, so "00410042"
        ' with 8 gives "AB".
        For i As Integer = 1 To textLong Step 4
            decodedText &= ChrW(CInt("&H" & Mid(USSDCode, i, 4)))
        Next

        Return decodedText

    End Function

    Public Function RSSI(ByVal retStr As String) As Integer
        ' The reply must contain "^RSSI:", otherwise Parts(1) does not exist.
        Dim Parts() As String = Split(retStr, "^RSSI:")
        Dim count As Integer
        If Len(Parts(1)) > 2 Then
            count = 2
        Else
            count = 1
        End If

        Dim rssi_ As Integer = Integer.Parse(Mid(Parts(1), 1, count), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.CurrentCulture)
        ' Levels above 31 give 0, others a percentage of 31: 15 gives 48.4, rounded to 48.
        If rssi_ > 31 Then
            Return 0
        Else
            Return CInt(((rssi_ / 31) * 100))
        End If
    End Function

    Public Function ATHelp(ByVal ATHelpCombo As Integer) As String

        ' Any index other than 0 to 2 gives an empty string.
        If ATHelpCombo = 0 Then
            Return "AT"
        ElseIf ATHelpCombo = 1 Then
            Return "ATI0"
        ElseIf ATHelpCombo = 2 Then
            Return "ATZ"
        Else
            Return ""
        End If
    End Function




    Public Function USSDHelp(ByVal USSDHelpCombo As Integer) As String

        ' Any index other than 0 or 1 gives an empty string.
        If USSDHelpCombo = 0 Then
            Return "*100#"
        ElseIf USSDHelpCombo = 1 Then
            Return "*111#"
        Else
            Return ""
        End If
    End Function


    Public Function decodmessSh(ByRef tempmessSh As String) As String

        ' The first octet counts sender digits, stored with an F filler, so an odd count rounds
        ' up: 11 digits take 12 characters.
        Dim i As Integer = CInt("&H" & Mid(tempmessSh, 1, 2))
        If Int(i / 2) <> i / 2 Then
            i += 1
        End If

        ' Нужно выделить только полезную часть смс центра(без кодировки , номера и прочего)
        '   после этих двух действий , Используя Mid выдел полезную часть(текстовое сообщение)
        tempmessSh = Mid(tempmessSh, 1 + 3 + i + 19)
        Dim textLong As Integer
        ' After the skip past the 4 length and type characters, i digits and 18 more, the string
        ' starts at the text-length octet, counted in octets and doubled to hex characters.
        textLong = CInt("&H" & Mid(tempmessSh, 1, 2)) * 2
        tempmessSh = Mid(tempmessSh, 1 + 2, textLong)
        ' После этого в блоке , при помощи функции decodingAnsver декодируем нашу строку.
        Return decodingAnsver(tempmessSh, Len(tempmessSh))

    End Function

    Public Function decodmessLo(ByRef tempmessLo As String) As String
        Dim i, u, textLong As Integer

        i = CInt("&H" & Mid(tempmessLo, 1, 2))
        If Int(i / 2) <> i / 2 Then
            i += 1
        End If

        ' Нужно выделить только полезную часть смс центра(без кодировки , номера и прочего)
        '   после этих двух действий , Используя Mid выдел полезную часть(текстовое сообщение)
        tempmessLo = Mid(tempmessLo, 1 + 3 + i + 19)

        textLong = CInt("&H" & Mid(tempmessLo, 1, 2)) * 2
        tempmessLo = Mid(tempmessLo, 1 + 2, textLong)
        ' The text here begins with a header whose first octet gives its octet length; a length of
        ' 05 makes the slice skip 12 characters.
        u = CInt("&H" & Mid(tempmessLo, 1, 2)) * 2
        tempmessLo = Mid(tempmessLo, 3 + u)

        ' После этого в блоке , при помощи функции decodingAnsver декодируем нашу строку.
        Return decodingAnsver(tempmessLo, Len(tempmessLo))

    End Function

    Public Function decodphone(ByRef tempphone As String) As String

        Dim j, i As Integer

        i = CInt("&H" & Mid(tempphone, 1, 2))
        If Int(i / 2) <> i / 2 Then
            i += 1
        End If
        tempphone = Mid(tempphone, 1 + 4, i)

        j = 0
        Dim phone As String = ""
        ' Digits are stored in swapped pairs: "214365F7" becomes "1234567F", and the F filler is
        ' removed below.
        Do Until j >= i
            phone &= tempphone.Chars(j + 1).ToString() & tempphone.Chars(j).ToString()
            j += 2
        Loop

        If InStr(phone, "F") <> 0 Then
            phone = Replace(phone, "F", "")
        End If

        Return phone

    End Function

    Public Function decoddate(ByRef temptimedate As String) As String
        Dim j, i As Integer

        i = CInt("&H" & Mid(temptimedate, 1, 2))
        If Int(i / 2) <> i / 2 Then
            i += 1
        End If

        ' The 14 characters after the address and 4 more hold six swapped-pair fields and a final
        ' octet.
        temptimedate = Mid(temptimedate, 4 + i + 5, 14)

        j = 0
        Dim datetime As String = ""
        Do Until j >= 12
            datetime &= temptimedate.Chars(j + 1).ToString() & temptimedate.Chars(j).ToString()
            j += 2
        Loop

        ' The final octet is appended as 100 minus its value; Str puts a space before non-negative
        ' results.
        datetime &= Str(100 - CInt("&H" & Mid(temptimedate, 13, 2)))

        Dim result As String = ""
        ' The loops take positions 5-6 and 3-4, then 7-8 and 9-10, so "240315123045" becomes
        ' "15-03-2024 12:30:45".
        For i = 6 To 4 Step -2
            result &= Mid(datetime, i - 1, 2) & "-"
        Next
        result &= "20" & Mid(datetime, 1, 2) & " "

        For i = 8 To 10 Step 2
            result &= Mid(datetime, i - 1, 2) & ":"
        Next
        result &= Mid(datetime, 11, 2)

        result &= "(" & Mid(datetime, 12 + 1) & ")"

        Return result
    End Function

    Public Function Encodephone(ByVal phone As String) As String
        Dim i As Integer
        Encodephone = ""
        i = Len(phone)
        ' Odd digit counts get an F filler for the pair swap, but the length written is the
        ' unpadded count: "1234567" becomes "0791214365F7".
        If (Int(i / 2) <> (i / 2)) Then phone = phone + "F"
        Encodephone = Encodephone + "0" + Hex(i)
        Encodephone = Encodephone + "91"

        i = 0
        Do While i < Len(phone)
            Encodephone = Encodephone + phone.Chars(i + 1).ToString() + phone.Chars(i).ToString()
            i = i + 2
        Loop
    End Function

    Public Function Encodetextsms(ByVal SmsText As String) As String
        Dim result As String = ""
        If SmsText = "" Then
            Return result
        End If
        For i As Integer = 1 To Len(SmsText)
            ' Each character becomes its UTF-16 code as four zero-padded hex digits, "A" giving
            ' "0041", the form decodingAnsver reads back.
            Dim tempW As String = Hex(AscW(Mid(SmsText, i, 1)))
            Do Until (Len(tempW) = 4)
                tempW = "0" + tempW
            Loop
            result = result + tempW
        Next
        Return result
    End Function


End Module
