' Stand-in for the GSM modem on the serial line (SerialPort.vb) and for the network behind it.
' No modem is attached here, so this one answers the AT commands the program writes: commands end
' with CR, each reply line ends with CR LF, and there is no echo. Its messages are loaded from the
' file named by the setting MODEM_SIM, one "<stat>,<PDU hex>" a line; the network echoes each
' USSD request back and writes each sent SMS on standard output.
Friend Class Modem

    ' {stat, PDU} for each stored message, in file order; Nothing where one was deleted.
    Private ReadOnly stored As New List(Of String())
    Private pending As String = ""
    ' The octet count that AT+CMGS announced, while the PDU up to Ctrl-Z is awaited; else -1.
    Private submitLength As Integer = -1
    Private reference As Integer

    Public Sub New()
        Dim sim As String = Environment.GetEnvironmentVariable("MODEM_SIM")
        If String.IsNullOrEmpty(sim) Then Return
        For Each line As String In IO.File.ReadAllLines(sim)
            If line.Trim() <> "" Then stored.Add(line.Trim().Split(","c))
        Next
    End Sub

    ''' <summary>
    ''' What the modem reports on its own once the port opens.
    ''' </summary>
    Public Function Connect() As List(Of String)
        Dim replies As New List(Of String)
        Dim level As String = Environment.GetEnvironmentVariable("MODEM_RSSI")
        If Not String.IsNullOrEmpty(level) Then replies.Add("^RSSI:" & level & vbCrLf)
        Return replies
    End Function

    ''' <summary>
    ''' Takes what the program writes and returns the replies, each raised on its own.
    ''' </summary>
    Public Function Write(ByVal text As String) As List(Of String)
        Dim replies As New List(Of String)
        For Each c As Char In text
            If submitLength >= 0 AndAlso c = ChrW(26) Then
                replies.Add(Submit(pending, submitLength))
                submitLength = -1
                pending = ""
            ElseIf submitLength < 0 AndAlso c = vbCr Then
                Command(pending.Trim().ToUpperInvariant(), replies)
                pending = ""
            Else
                pending &= c
            End If
        Next
        Return replies
    End Function

    Private Sub Command(ByVal line As String, ByVal replies As List(Of String))
        Dim value As Integer
        Dim args() As String = line.Split(","c)
        If line = "AT" OrElse line = "ATZ" OrElse line = "AT+CMGF=0" Then
            replies.Add("OK" & vbCrLf)
        ElseIf line = "ATI0" Then
            replies.Add("Stand-in GSM modem" & vbCrLf & "OK" & vbCrLf)
        ElseIf args.Length = 3 AndAlso args(0) = "AT+CUSD=1" AndAlso args(2) = "15" AndAlso IsHex(args(1)) Then
            replies.Add("OK" & vbCrLf)
            replies.Add("+CUSD: 0,""" & Encodetextsms(Unpack7Bit(args(1))) & """,72" & vbCrLf)
        ElseIf line.StartsWith("AT+CMGL=") AndAlso Integer.TryParse(line.Substring(8), value) Then
            replies.Add(List(value.ToString()))
        ElseIf line.StartsWith("AT+CMGD=") AndAlso Integer.TryParse(line.Substring(8), value) AndAlso value >= 1 AndAlso value <= stored.Count AndAlso stored(value - 1) IsNot Nothing Then
            stored(value - 1) = Nothing
            replies.Add("OK" & vbCrLf)
        ElseIf line.StartsWith("AT+CMGS=") AndAlso Integer.TryParse(line.Substring(8), value) Then
            submitLength = value
            replies.Add("> ")
        Else
            replies.Add("ERROR" & vbCrLf)
        End If
    End Sub

    ' Listing the unread messages (status 0) marks them read (status 1).
    Private Function List(ByVal stat As String) As String
        Dim reply As String = ""
        For i As Integer = 0 To stored.Count - 1
            If stored(i) IsNot Nothing AndAlso stored(i)(0) = stat Then
                Dim pdu As String = stored(i)(1)
                Dim tpduOctets As Integer = pdu.Length \ 2 - 1 - Convert.ToInt32(pdu.Substring(0, 2), 16)
                reply &= "+CMGL: " & (i + 1) & "," & stat & ",," & tpduOctets & vbCrLf & pdu & vbCrLf
                If stat = "0" Then stored(i)(0) = "1"
            End If
        Next
        Return reply & "OK" & vbCrLf
    End Function

    ' Decodes an SMS-SUBMIT with no validity period and UCS2 text, as the program sends it, with
    ' the decoders of Functions; the network delivers a class 0 message (coding 18) as a flash one.
    Private Function Submit(ByVal pdu As String, ByVal octets As Integer) As String
        pdu = pdu.Trim()
        If Not IsHex(pdu) Then Return "ERROR" & vbCrLf
        Dim tpdu As String = pdu.Substring(2 + Convert.ToInt32(pdu.Substring(0, 2), 16) * 2)
        If tpdu.Length <> octets * 2 Then Return "ERROR" & vbCrLf
        Dim number As String = decodphone(tpdu.Substring(4))
        Dim rest As String = tpdu.Substring(8 + ((Convert.ToInt32(tpdu.Substring(4, 2), 16) + 1) \ 2) * 2)
        Dim text As String = decodingAnsver(rest.Substring(6), Convert.ToInt32(rest.Substring(4, 2), 16) * 2)
        Console.WriteLine(If(rest.Substring(2, 2) = "18", "Flash ", "") & "SMS to " & number & ": " & text)
        reference += 1
        Return "+CMGS: " & reference & vbCrLf & "OK" & vbCrLf
    End Function

    Private Shared Function IsHex(ByVal text As String) As Boolean
        Return text.Length > 0 AndAlso text.Length Mod 2 = 0 AndAlso Global.System.Text.RegularExpressions.Regex.IsMatch(text, "^[0-9A-F]+$")
    End Function

    ' Character k of GSM 7-bit text takes 7 bits from bit 7k on, each octet counted from its
    ' lowest bit. Seven characters leave seven zero bits at the end, which are no character.
    Private Shared Function Unpack7Bit(ByVal hex As String) As String
        Dim text As String = ""
        For k As Integer = 0 To hex.Length * 4 \ 7 - 1
            Dim code As Integer = 0
            For b As Integer = 0 To 6
                Dim bit As Integer = 7 * k + b
                If ((Convert.ToInt32(hex.Substring((bit \ 8) * 2, 2), 16) >> (bit Mod 8)) And 1) = 1 Then code += 1 << b
            Next
            text &= ChrW(code)
        Next
        Return text.TrimEnd(ChrW(0))
    End Function
End Class
