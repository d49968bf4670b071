''' <summary>
''' The main window's jobs: the start, the port settings, the AT/USSD terminal and the signal.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub StartWithoutModemShowsErrorThenSettings()
        Dim form As MainForm = Start(Nothing, Nothing, Nothing, "OK")

        Assert.StartsWith("Порт, выбранный по умолчанию, недоступен.", Shown(0))
        Assert.True(form.Visible)
        Assert.Equal("Автоменеджер", form.Text)
        Assert.Equal(3, form.TabControl1.SelectedIndex)
        Assert.Equal("Порт недоступен", form.StatusBar1.Text)

        ' The jobs that write to the missing port report it and go on.
        form.TabControl1.SelectedIndex = 1
        form.NewSMSButton.PerformClick()
        Dim sms As SmsForm = Automanager.My.MyProject.Forms.SmsForm
        sms.SendSMSPhoneTextBox.Text = "79031234567"
        sms.SendSMSTextBox.Text = "Тест"
        ' Sending on the port that never opened shows one box saying the port is closed and
        ' nothing was sent, and the SMS form stays visible instead of hiding as after a sent
        ' message.
        Assert.Equal({"Порт закрыт, сообщение не отправлено"}, Answer(AddressOf sms.SendSMSButton.PerformClick, "OK"))
        Assert.True(sms.Visible)
        sms.CancelSMSButton.PerformClick()
        Assert.StartsWith("Порт, выбранный по умолчанию, недоступен.", Answer(AddressOf form.InSMSButton.PerformClick, "OK").Single())
    End Sub

    <Fact>
    Public Sub StartWithModemListsUnreadMessage()
        ' No buttons are passed, so Start asserts that opening COM9 at the start showed no box;
        ' the icon appears only after the modem's replies are pumped, hence WaitFor.
        Dim form As MainForm = Start("COM9", Sim, Nothing)

        Assert.True(form.SerialPort1.IsOpen)
        Assert.True(WaitFor(Function() form.NewSMSPictureBox.Visible))
        Assert.Equal("Получены новые сообщения", form.StatusBar1.Text)
        Assert.Equal(0, form.TabControl1.SelectedIndex)

        ' The settings of the port opened at the start can be set again.
        form.TabControl1.SelectedIndex = 3
        ' OK is offered but no box appears, so the empty list shows that applying settings to the
        ' port already open raises no error and leaves it open.
        Assert.Empty(Answer(AddressOf form.SettingsButton.PerformClick, "OK"))
        Assert.True(form.SerialPort1.IsOpen)
        Assert.Equal(0, form.TabControl1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub SettingsOpenTheChosenPort()
        Dim form As MainForm = Start("COM5", Sim, Nothing, "OK")
        Assert.Equal(3, form.TabControl1.SelectedIndex)

        form.SettingsNumberPortComboBox.SelectedIndex = form.SettingsNumberPortComboBox.Items.IndexOf("COM5")
        form.SettingsBaudRatePortComboBox.SelectedIndex = form.SettingsBaudRatePortComboBox.Items.IndexOf("38400")
        Assert.Empty(Answer(AddressOf form.SettingsButton.PerformClick))

        Assert.True(form.SerialPort1.IsOpen)
        Assert.Equal("COM5", form.SerialPort1.PortName)
        Assert.Equal(38400, form.SerialPort1.BaudRate)
        Assert.Equal(0, form.TabControl1.SelectedIndex)
        Assert.True(WaitFor(Function() form.StatusBar1.Text = "Получены новые сообщения"))
    End Sub

    <Fact>
    Public Sub AtCommandFromDirectoryGetsModemReply()
        Dim form As MainForm = Start("COM9", Nothing, Nothing)

        form.ATHelpComboBox.SelectedIndex = 0
        Assert.Equal("AT", form.SendUSSDRequestTextBox.Text)
        form.SendUSSDButton.PerformClick()

        Assert.True(WaitFor(Function() form.USSDDialogTextBox.Text.EndsWith("Отправлено: AT" & vbCrLf & "Получено: OK" & vbCrLf)))
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(5)>
    Public Sub UssdRequestIsPackedAndReplyDecoded(ByVal piece As Integer)
        ' With piece 5 every reply reaches the form in five-character DataReceived calls, so
        ' decoding the +CUSD line depends on the form joining the pieces.
        Dim form As MainForm = InPieces(piece, Function() Start("COM9", Nothing, Nothing))

        form.USSDHelpComboBox.SelectedIndex = 0
        Assert.Equal("AT+CUSD=1,AA180C3602,15", form.SendUSSDRequestTextBox.Text)
        form.SendUSSDButton.PerformClick()

        Assert.True(WaitFor(Function() form.USSDDialogTextBox.Text.EndsWith("Получено: OK" & vbCrLf & "*100#")))

        ' Typing a request rebuilds the AT line without choosing from the list.
        form.USSDRequestTextBox.Text = "*100*01#"
        Assert.Equal("AT+CUSD=1,AA180CA682C546,15", form.SendUSSDRequestTextBox.Text)
        form.SendUSSDButton.PerformClick()

        Assert.True(WaitFor(Function() form.USSDDialogTextBox.Text.EndsWith("Получено: OK" & vbCrLf & "*100*01#")))
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(5)>
    Public Sub SignalStrengthReportFillsProgressBar(ByVal piece As Integer)
        Dim form As MainForm = InPieces(piece, Function() Start("COM9", Nothing, "18"))

        Assert.True(WaitFor(Function() form.ProgressBar1.Value = 58))
        Assert.Equal("Мощность сигнала: 58%", form.StatusBar1.Text)
    End Sub

    <Fact>
    Public Sub StopClosesPortAndCleansOnYes()
        Dim form As MainForm = Start("COM9", Nothing, "18")
        form.USSDRequestTextBox.Text = "*100#"
        ' Waiting for 58 first makes the 0 checked below come from Stop, not from a report still
        ' unhandled.
        Assert.True(WaitFor(Function() form.ProgressBar1.Value = 58))

        Assert.Equal({"Очистить форму?"}, Answer(AddressOf form.StopButton.PerformClick, "Yes"))

        Assert.False(form.SerialPort1.IsOpen)
        Assert.Equal("", form.USSDRequestTextBox.Text)
        Assert.Equal("", form.SendUSSDRequestTextBox.Text)
        Assert.Equal("", form.USSDDialogTextBox.Text)
        Assert.Equal(0, form.ProgressBar1.Value)
        Assert.Equal("Порт закрыт", form.StatusBar1.Text)
    End Sub
End Class
