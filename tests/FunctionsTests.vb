''' <summary>
''' The rules in Functions.vb that the jobs rest on. The PDUs start, as ListSMS hands them on,
''' at the sender's address: "Привет" from 79031234567, and part 2 of a long "Пока" from
''' 380441234567 with a user-data header.
''' </summary>
Public Class FunctionsTests

    Private Const ShortPdu As String = "0B919730214365F70008622141900300210C041F04400438043204350442"
    Private Const LongPdu As String = "0C918340143254760008621020304050210E050003A70202041F043E043A0430"

    <Fact>
    Public Sub PhoneDecodingDropsPaddingOfOddDigitCount()
        Assert.Equal("79031234567", decodphone(ShortPdu))
        Assert.Equal("380441234567", decodphone(LongPdu))
    End Sub

    <Fact>
    Public Sub DateDecodingSwapsPairs()
        Assert.Equal("14-12-2026 09:30:00( 67)", decoddate(ShortPdu))
    End Sub

    <Fact>
    Public Sub MessageTextSkipsHeaderOnlyForLongMessages()
        Assert.Equal("Привет", decodmessSh(ShortPdu))
        Assert.Equal("Пока", decodmessLo(LongPdu))
    End Sub

    <Fact>
    Public Sub PhoneAndTextEncoding()
        Assert.Equal("0B919730214365F7", Encodephone("79031234567"))
        Assert.Equal("0C91834014325476", Encodephone("380441234567"))
        Assert.Equal("04100431", Encodetextsms("Аб"))
        Assert.Equal("", Encodetextsms(""))
    End Sub

    <Fact>
    Public Sub SignalPercentOrZeroWhenUnknown()
        Assert.Equal(58, RSSI("^RSSI:18" & vbCrLf))
        Assert.Equal(0, RSSI("^RSSI:99" & vbCrLf))
    End Sub

    <Fact>
    Public Sub UssdRequestPackedInSevenBits()
        Assert.Equal("AA180C3602", Request("*100#"))
        Assert.Equal("AA180CA682C546", Request("*100*01#"))
        Assert.Equal("AA184CA68AC966B49AED3602", Request("*102*1234567#"))

        ' A letter above code 127, as a Russian letter is in the Russian code page, does not hang.
        Dim packed As String = Nothing
        Dim packing As New Threading.Thread(Sub() packed = Request("*100#Б"))
        packing.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        packing.IsBackground = True
        packing.Start()
        Assert.True(packing.Join(5000))
        Assert.StartsWith("AA180C36", packed)
    End Sub
End Class
