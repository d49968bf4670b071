''' <summary>
''' Lets the user compose a text message and sends it as a hex PDU through MainForm's serial port
''' using AT commands, then hides itself. It shares state with MainForm: focus on either text box
''' switches MainForm.InputPanel1 on and off, and both Cancel and a completed send clear MainForm's
''' result box and hide its delete and reply buttons. Sending is refused while the port is closed.
''' </summary>
Public Class SmsForm

    Private Sub CancelSMSButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelSMSButton.Click
        ' This is the same MainForm cleanup that a completed send performs.
        MainForm.RezSMSTextBox.Text = ""
        MainForm.DelSMSButton.Visible = False
        MainForm.ReplySMSButton.Visible = False
        Me.Enabled = False
        Me.Hide()
    End Sub

    Private Sub CleanSMSButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CleanSMSButton.Click
        Dim result As MsgBoxResult
        result = MsgBox("Номер телефона тоже?", MsgBoxStyle.YesNo, "Очистка формы")
        If result = MsgBoxResult.Yes Then
            SendSMSPhoneTextBox.Text = ""
        End If
        SendSMSTextBox.Text = ""
        ' This must come after the clearing, because emptying a text box raises TextChanged, which
        ' shows the button again.
        CleanSMSButton.Visible = False
    End Sub

    Private Sub SendSMSTextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSTextBox.GotFocus
        MainForm.InputPanel1.Enabled = True
    End Sub

    Private Sub SendSMSTextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSTextBox.LostFocus
        MainForm.InputPanel1.Enabled = False
    End Sub

    Private Sub SendSMSTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSTextBox.TextChanged
        CleanSMSButton.Visible = True
        ' The count comes from TextLength, so every character counts once, whatever its code.
        SignCountSmsTextBox.Text = SendSMSTextBox.TextLength & " знаков"
    End Sub

    Private Sub SendSMSPhoneTextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSPhoneTextBox.GotFocus
        MainForm.InputPanel1.Enabled = True
    End Sub

    Private Sub SendSMSPhoneTextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSPhoneTextBox.LostFocus
        MainForm.InputPanel1.Enabled = False
    End Sub

    Private Sub SendSMSPhoneTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSPhoneTextBox.TextChanged
        CleanSMSButton.Visible = True
    End Sub

    Private Sub SendSMSButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SendSMSButton.Click
        Dim stringsms As String
        Dim pduLength As Double
        If MainForm.SerialPort1.IsOpen = False Then ' Порт закрыт - сообщение не отправить
            MsgBox("Порт закрыт, сообщение не отправлено", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' A leading "+" is stripped and written back into the box before encoding, so later length
        ' sums count digits only.
        If (InStr(SendSMSPhoneTextBox.Text, "+") <> 0) Then
            SendSMSPhoneTextBox.Text = Replace(SendSMSPhoneTextBox.Text, "+", "")
        End If

        stringsms = ("000100" + Encodephone(SendSMSPhoneTextBox.Text))
        stringsms = stringsms + "00"

        If RadioButton1.Checked = True Then
            stringsms = stringsms + "0"
        Else
            stringsms = stringsms + "1"
        End If

        stringsms = stringsms + "8"

        ' The hex length of the text is always padded to two digits. For example, 5 characters
        ' give 10, which is "A" and is sent as "0A", while 8 characters give 16, which is "10".
        If (SendSMSTextBox.TextLength > 7) Then
            stringsms = stringsms & (Hex(SendSMSTextBox.TextLength * 2))
        Else
            stringsms = stringsms + "0" & (Hex(SendSMSTextBox.TextLength * 2))
        End If


        stringsms = stringsms & (Encodetextsms(SendSMSTextBox.Text))

        MainForm.SerialPort1.Write("AT+CMGF=0" + Chr(13))
        ' An odd digit count is rounded up to whole octets. With a 5-character message, 11 digits
        ' give 4+6+3+10=23, and 10 digits give 4+5+3+10=22.
        If Int(SendSMSPhoneTextBox.TextLength / 2) = SendSMSPhoneTextBox.TextLength / 2 Then
            pduLength = 4 + (SendSMSPhoneTextBox.TextLength) / 2 + 3 + (SendSMSTextBox.TextLength) * 2
        Else
            pduLength = 4 + ((SendSMSPhoneTextBox.TextLength) + 1) / 2 + 3 + (SendSMSTextBox.TextLength) * 2
        End If

        MainForm.SerialPort1.Write("AT+CMGS=" & pduLength & Chr(13))

        ' A fixed one-second pause separates AT+CMGS from the PDU body, which is ended with Ctrl-Z
        ' (Chr(26)). No reply from the port is read.
        System.Threading.Thread.Sleep(1000)
        MainForm.SerialPort1.Write(stringsms & Chr(26))
        MainForm.RezSMSTextBox.Text = ""
        MainForm.DelSMSButton.Visible = False
        MainForm.ReplySMSButton.Visible = False
        MainForm.StatusBar1.Text = "Сообщение отправлено!"
        Me.Enabled = False
        Me.Hide()
    End Sub

    Private Sub SmsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(100, 20)
    End Sub
End Class
