Imports System.IO.Ports
Imports System.Threading

Public Class MainForm

#Region "------ Переменные ------"
    Private Delegate Sub SetTextCallback(ByVal [value] As String)
    Private SMSListPart As String = "" ' Начало списка СМС, пришедшее без конца (OK)
    Private LinePart As String = "" ' Начало строки, пришедшее без конца (CR LF)
#End Region

#Region "------ Открытие приложения ------"
    Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetUpPorts() ' Догрузим состаляющие формы 
        ' Placed after SetUpPorts, so errors there are not suppressed. From here on any error,
        ' including one raised by Dial below, is skipped and execution resumes at the next line.
        On Error Resume Next '

        'Настройка порта при старте и открытие его
        SerialPort1.PortName = "COM9" ' Установим COM-порт по умолчанию
        SerialPort1.BaudRate = 115200 ' Установим скорость COM-порта по умолчанию
        SettingsNumberPortComboBox.Text = SerialPort1.PortName
        ' InvariantCulture keeps the number free of culture-specific digit grouping.
        SettingsBaudRatePortComboBox.Text = SerialPort1.BaudRate.ToString(System.Globalization.CultureInfo.InvariantCulture) ' Выведем в комбобоксы на форме настроек
        SerialPort1.Open() 'Открываем COM-порт

        'Проверка работоспособности порта
        If Err.Number Then
            MsgBox("Порт, выбранный по умолчанию, недоступен. Потребуется зайти в Настройки порта.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "Ошибка открытия порта") ' Если порт выбранный по умолчанию, недоступен
            StatusBar1.Text = "Порт недоступен"
            ' Index 3 is the Settings page; tab indices follow the order the pages were added to
            ' TabControl1.
            TabControl1.SelectedIndex = 3 'Отправлем пользователя в раздел настроек
        Else
            StatusBar1.Text = "Порт " & SerialPort1.PortName & " открыт"

        End If


        'Входой инит. запрос на новые СМС
        Dial("AT+CMGL=0")

    End Sub
#End Region


    ''' <summary>
    ''' Called only on load; a second call would add duplicate port names.
    ''' </summary>
    Private Sub SetUpPorts()
        ' Find available ports
        Dim SerialPortList() As String
        SerialPortList = SerialPort.GetPortNames()

        Dim ComName As String
        For Each ComName In SerialPortList
            SettingsNumberPortComboBox.Items.Add(ComName)
        Next

    End Sub

    ''' <summary>
    ''' Uses whatever PortName and BaudRate are already set. On Error Resume Next resets Err, so
    ''' only errors from this call are reported.
    ''' </summary>
    Private Sub StartUpPort()
        'Открытие порта при закрытии порта после обновления пресоснтального слоя
        On Error Resume Next ' Если ошибка, то перейдем к RETURN
        SerialPort1.Open() 'Открываем COM-порт
        'Проверка работоспособности порта
        If Err.Number Then
            MsgBox("Порт, выбранный по умолчанию, недоступен. Потребуется зайти в Настройки порта.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "Ошибка открытия порта") ' Если порт выбранный по умолчанию, недоступен
            StatusBar1.Text = "Порт недоступен"
            TabControl1.SelectedIndex = 3 'Отправлем пользователя в раздел настроек
        Else
            StatusBar1.Text = "Порт " & SerialPort1.PortName & " открыт"
        End If
    End Sub

#Region "------ Код ответственный за раздел AT-USSD ------"
    Private Sub USSDRequestTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles USSDRequestTextBox.GotFocus
        InputPanel1.Enabled = True '' запускаем клавиатуру
    End Sub

    Private Sub USSDRequestTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles USSDRequestTextBox.LostFocus
        InputPanel1.Enabled = False '' скрываем клавиатуру
    End Sub

    Private Sub USSDRequestTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles USSDRequestTextBox.TextChanged
        ' In AT+CUSD, the 1 enables presentation of the +CUSD reply and 15 is the data coding
        ' scheme sent with the string. Setting this text also fires
        ' SendUSSDRequestTextBox_TextChanged.
        SendUSSDRequestTextBox.Text = "AT+CUSD=1," & Request(USSDRequestTextBox.Text) & ",15" ' Закодируем строку и поместим в SendUSSDRequestTextBox - состовляющий запроса в PDU-формате
        SendUSSDButton.Visible = True ' Разрешим отправку USSD запроса
    End Sub

    Private Sub SendUSSDButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendUSSDButton.Click
        ' Если COM-порт закрыт, то открываем его
        If SerialPort1.IsOpen = False Then
            StartUpPort() 'Запускаем порт
        End If

        ' Пишем запрос в диалоговое окно
        USSDDialogTextBox.Text = USSDDialogTextBox.Text & vbCrLf & "Отправлено: " & SendUSSDRequestTextBox.Text & vbCrLf
        ' Dial clears both text boxes, so the request is logged before this call.
        Dial(SendUSSDRequestTextBox.Text)
        ' This line runs after Dial's one-second Sleep, but the reply is shown only once this
        ' handler returns, so the reply text ends up after this label.
        USSDDialogTextBox.Text = USSDDialogTextBox.Text & "Получено: "
    End Sub

    ''' <summary>
    ''' Appends CR to end the command, drops unsent output from any earlier command, then blocks the
    ''' UI thread for one second. While the port is closed it does nothing.
    ''' </summary>
    Private Sub Dial(ByVal USSDRequest As String)
        ' Посылает запрос на COM-порт
        Dim sSend As String
        If SerialPort1.IsOpen = False Then Exit Sub ' Порт закрыт - запрос не отправить

        sSend = USSDRequest & Chr(13) ' Подря AT-команда + возрат каретки Chr(13)

        ' Clearing USSDRequestTextBox fires its TextChanged, which refills SendUSSDRequestTextBox
        ' with an empty request. That is why SendUSSDRequestTextBox is cleared second, so it ends
        ' up empty.
        USSDRequestTextBox.Text = "" ' очистка поля
        SendUSSDRequestTextBox.Text = "" ' очистка поля

        SerialPort1.DiscardOutBuffer() ' Очистка буфера
        SerialPort1.Write(sSend) ' Отправка команды на COM-порт
        Thread.Sleep(1000)

    End Sub

    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        ' The port is closed whether or not the user confirms the cleanup.
        SerialPort1.Close() ' Закрываем COM-порт
        Dim ConfirmClean As MsgBoxResult

        ' Уточнение очистки
        ConfirmClean = MsgBox("Очистить форму?", MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo, "Очистка формы")

        If ConfirmClean = MsgBoxResult.Yes Then ' Ограчиение очистки 
            USSDRequestTextBox.Text = "" ' Очистим окно ввода
            SendUSSDRequestTextBox.Text = "" ' Очистим окно кодирования запроса в UCS2 и PDU
            USSDDialogTextBox.Text = "" ' Очистим диалоговое окно
            ATHelpComboBox.Text = "" ' Сбрасываем справочник AT-команд
            USSDHelpComboBox.Text = "" ' Сбрасываем справочник USSD-запросов
        End If

        ProgressBar1.Value = 0 ' Сбрасываем прогрессбар в ноль
        StatusBar1.Text = "Порт закрыт" 'Записываем в строку состояния, информацию о работе с портом

    End Sub

    Private Sub SettingsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsButton.Click
        SettingsButton.Visible = False ' Скрвыаем кнопку Установить на вкладке Настройки
        If SerialPort1.IsOpen Then SerialPort1.Close() ' Открытый порт не даст сменить его номер
        SerialPort1.PortName = SettingsNumberPortComboBox.Text ' Устанавливаем выбраный номер порта
        ' The text must be numeric; otherwise CInt throws and nothing in this handler catches it.
        SerialPort1.BaudRate = CInt(SettingsBaudRatePortComboBox.Text) ' Спиводим в числовой формат. Устанавливаем выбраную скорость передачи данных
        StartUpPort() 'Запускаем порт
        TabControl1.SelectedIndex = 0 'Сбрасываем на начальную вкладки

        StatusBar1.Text = "Проверим новые сообщения."

        'Входой инит. запрос на новые СМС
        Dial("AT+CMGL=0")

    End Sub

    ''' <summary>
    ''' Closing here matters because SerialPort rejects a PortName change while the port is open.
    ''' </summary>
    Private Sub SettingsNumberPortComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsNumberPortComboBox.SelectedIndexChanged
        SettingsButton.Visible = True ' Отображаем кнопку Установить на вкладке Настройки
        If SerialPort1.IsOpen Then
            SerialPort1.Close() ' Закрываем порт
            ProgressBar1.Value = 0 ' Сбрасываем прогрессбар в ноль
            StatusBar1.Text = "Порт закрыт" 'Записываем в строку состояния, информацию о работе с портом
        End If
    End Sub

    ''' <summary>
    ''' BytesToRead is read once when the loop starts, and an empty buffer returns "".
    ''' </summary>
    Private Function Receive() As String
        ' Устанавливаем начальное значение 
        Dim sTemp As String
        sTemp = ""

        ' Проверяем входной буфер - если что-то пришло
        For i = 1 To SerialPort1.BytesToRead()
            ' Читаем строку и прибаавляем куда следует
            sTemp = sTemp & Chr(SerialPort1.ReadChar())
        Next

        ' возвращаем результат
        Return sTemp

    End Function

    ''' <summary>
    ''' Each event delivers only the bytes buffered at that moment, so one modem reply may arrive
    ''' split across several calls to SetText.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Используется для чтения из порта 
        SetText(Receive())
    End Sub

    Private Sub SendUSSDRequestTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendUSSDRequestTextBox.GotFocus
        InputPanel1.Enabled = True
    End Sub

    Private Sub SendUSSDRequestTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendUSSDRequestTextBox.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub SendUSSDRequestTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendUSSDRequestTextBox.TextChanged
        SendUSSDButton.Visible = True ' Разрешим отправку USSD запроса
    End Sub

    ''' <summary>
    ''' DataReceived runs on a worker thread, so the text is handed to the UI thread with Invoke.
    ''' Invoke waits while the UI thread is busy, for example during the Sleep in Dial, so replies
    ''' are shown only after the running handler returns.
    ''' </summary>
    Private Sub SetText(ByVal [value] As String)
        'Вывести текст в диалоговое окно

        If Me.USSDDialogTextBox.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.USSDDialogTextBox.Invoke(d, New Object() {[value]})
        Else
            ' Строка может прийти по частям: копим её до конца (CR LF)
            LinePart &= [value]
            If Not LinePart.EndsWith(vbCrLf) Then Exit Sub
            [value] = LinePart
            LinePart = ""

            If InStr([value], "^RSSI:") <> 0 Then ' Искать строку с "^RSSI:" в строке Value в
                ' ProgressBar1 keeps its default 0–100 range, so RSSI must return a value within
                ' it.
                ProgressBar1.Value = RSSI([value]) ' Мощность сигнала 
                StatusBar1.Text = "Мощность сигнала: " & RSSI([value]) & "%" 'Мощность сигнала отображаемая в процентах
            End If

            ' Each "^" line, up to its end, is cut from the chunk, and a chunk with nothing else goes
            ' no further. The RSSI check therefore has to come before this line.
            If InStr([value], "^") <> 0 Then ' Оцениваем строки ^RSSI: и другие команды - не выводим их в диалоговое окно
                [value] = System.Text.RegularExpressions.Regex.Replace([value], "\^[^\r\n]*(\r\n)?", "")
                If [value].Trim() = "" Then Exit Sub
            End If

            ' Moves the caret to the end of the text.
            USSDDialogTextBox.SelectionStart = USSDDialogTextBox.TextLength ' Установим фокус на конец строки 


            'Общая чистка
            Clean([value]) ' Вырезаем код ответа, раскодируем и выводим ответ в диалоговое окно

            'Чистка и листинг СМС
            ListSMS([value]) ' Обработка и листинг СМС

        End If

    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    Private Sub NewSMSPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSMSPictureBox.Click
        ' Index 1 is the SMS page.
        TabControl1.SelectedIndex = 1 'Переходим на вкладку SMS
        NewSMSPictureBox.Visible = False
    End Sub

    ''' <summary>
    ''' SelectedIndex is the position in the combo's item list, so ATHelp must keep the same order
    ''' as those items.
    ''' </summary>
    Private Sub ATHelpComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ATHelpComboBox.SelectedValueChanged
        SendUSSDRequestTextBox.Text = ATHelp(ATHelpComboBox.SelectedIndex) 'Берем AT-команду из справочника
    End Sub

    Private Sub USSDHelpComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles USSDHelpComboBox.SelectedValueChanged
        ' The index must match the order of the USSD items in the combo.
        USSDRequestTextBox.Text = USSDHelp(USSDHelpComboBox.SelectedIndex) 'Берем AT-команду из справочника
    End Sub

    Private Sub SettingsBaudRatePortComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsBaudRatePortComboBox.SelectedValueChanged
        SettingsButton.Visible = True ' Отображаем кнопку Установить на вкладке Настройки
        If SerialPort1.IsOpen Then
            SerialPort1.Close() ' Закрываем порт
            ProgressBar1.Value = 0 ' Сбрасываем прогрессбар в ноль
            StatusBar1.Text = "Порт закрыт" 'Записываем в строку состояния, информацию о работе с портом
        End If
    End Sub
#End Region

#Region "------ Код ответственный за раздел SMS ------"
    Private Sub InSMSButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InSMSButton.Click
        RezSMSListView.Items.Clear() 'Очищаем лист перед выводом списка SMS
        DelSMSButton.Visible = False ' Выбранного сообщения в листе больше нет
        ReplySMSButton.Visible = False
        If SerialPort1.IsOpen = False Then
            StartUpPort()
            StatusBar1.Text = "Отправляем запрос на чтение СМС сообщений"
        End If
        Dial("AT+CMGL=1") ' Отправляем запрос на чтение СМС сообщений
    End Sub

    Private Sub Clean(ByVal returnStr As String)
        'Обрабатываем строку, вырезаем ответную часть
        Dim i As Integer
        Dim cleanstr As String
        cleanstr = returnStr
        Dim cleanCHans As String
        cleanCHans = ""

        ' Only the text between the first and last double quote is decoded. If there is only one
        ' quote the loop does not run and the decoded string is empty.
        If (InStr(returnStr, "+CUSD:") <> 0 And InStr(returnStr, ",""") <> 0) Then ' Если ответ содержит запятую и кавычку
            For i = InStr(returnStr, """") + 1 To InStrRev(returnStr, """") - 1
                cleanCHans = cleanCHans & Mid(returnStr, i, 1)
            Next i

            cleanstr = decodingAnsver(cleanCHans, Len(cleanCHans)) ' Раскодирует ответный массив в читаемый вид и выведем его отдельно
            USSDDialogTextBox.Text = USSDDialogTextBox.Text & cleanstr 'Выводим в диалоговое окно
            Exit Sub

        End If

        USSDDialogTextBox.Text = USSDDialogTextBox.Text & cleanstr 'Выводим в диалоговое окно

    End Sub

    Private Sub ListSMS(ByVal SMSStr As String)

        ' Список может прийти по частям: копим его, пока не придёт OK в конце
        If SMSListPart <> "" Or InStr(SMSStr, "+CMGL:") <> 0 Then SMSListPart &= SMSStr
        If InStr(SMSListPart, vbCrLf & "OK" & vbCrLf) = 0 Then Exit Sub
        SMSStr = SMSListPart
        SMSListPart = ""

        If InStr(SMSStr, "+CMGL:") = 0 Then ' Провека
            Exit Sub
        End If

        'Обрабатываем строку, вырезаем ответную часть
        Dim tmpString() As String
        tmpString = Split(SMSStr, "+CMGL: ") ' Разбился по индексам

        Dim strPhone As String ' В cтроку запишется номер SMS
        Dim strTime As String ' В cтроку запишется дата и время SMS
        Dim tmp() As String 'Строка будет иметь
        Dim cleanstr As String
        Dim smscLength As Integer ' Длина данных SMS-центра

        Dim i As Integer

        Dim smsItem As ListViewItem

        For i = 1 To tmpString.Length - 1

            tmp = Split(tmpString(i), ",")

            ' Field 1 is the message status; "0" means received unread, which shows the
            ' new-message icon.
            If tmp(1) = "0" Then
                NewSMSPictureBox.Visible = True 'Отображуем уведомление получения новых сообщений
                StatusBar1.Text = "Получены новые сообщения"
            End If

            ' tmp(3) holds the length field, then CR LF, then the PDU hex; only the text after the
            ' first CR LF is kept.
            cleanstr = Mid(tmp(3), InStr(tmp(3), vbCrLf) + 2)

            ' The first PDU octet is read as hex, e.g. "07" gives 7. The next line skips those 7
            ' octets plus the 2 hex digits of the count itself: Mid starts at 2 + 7*2 + 1 = 17.
            smscLength = CInt("&H" & Mid(cleanstr, 1, 2))
            cleanstr = Mid(cleanstr, 2 + smscLength * 2 + 1)

            smsItem = New ListViewItem

            'FF - это наш символ, который определяет длину сообщения смс
            If Mid(cleanstr, 1, 1) = "0" Then

                'короткое смс
                cleanstr = Mid(cleanstr, 3)
                strPhone = cleanstr
                strTime = cleanstr

                Try

                    ' The message, phone and date decoders all receive the same hex string, which
                    ' starts after the octet tested above.
                    smsItem.Text = decodmessSh(cleanstr)
                    smsItem.SubItems.Add(decodphone(strPhone))
                    smsItem.SubItems.Add(decoddate(strTime))
                    ' Column 3 stores the modem index from field 0; DelSMSButton later passes it
                    ' to AT+CMGD.
                    smsItem.SubItems.Add(tmp(0))

                Catch ex As Exception
                    MsgBox("Ошибка загрузки короткого СМС" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                    Continue For ' Без телефона, даты и индекса в список не добавляем
                End Try

            Else
                'длинное смс
                cleanstr = Mid(cleanstr, 3)
                strPhone = cleanstr
                strTime = cleanstr

                Try
                    smsItem.Text = decodmessLo(cleanstr)
                    smsItem.SubItems.Add(decodphone(strPhone))
                    smsItem.SubItems.Add(decoddate(strTime))
                    smsItem.SubItems.Add(tmp(0))

                Catch ex As Exception
                    MsgBox("Ошибка загрузки длинного СМС" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                    Continue For ' Без телефона, даты и индекса в список не добавляем
                End Try

            End If

            RezSMSListView.Items.Add(smsItem)

            strPhone = ""
            strTime = ""
        Next
        ' Clean has already appended the raw +CMGL text, so the dialog box is emptied here.
        USSDDialogTextBox.Text = "" 'Очищаем поле вывда ответа
    End Sub

    Private Sub DelSMSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelSMSButton.Click

        'Удаляем выбраный СМС из присмотра
        Dim IndexSMS As Integer ' Это индекс
        IndexSMS = Integer.Parse(RezSMSListView.FocusedItem.SubItems(3).Text, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.CurrentCulture) 'Получаем индекс и приводим его в цифровой вид

        Dim PreDeleteReply As MsgBoxResult 'Ответ на Предварительное удаление

        ' Уточнение очистки
        PreDeleteReply = MsgBox("Удаляем сообщение № " & IndexSMS & " ?", MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkCancel, "Подтверждение удаления")

        If PreDeleteReply = MsgBoxResult.Cancel Then 'Отмена
            DelSMSButton.Visible = False
            ReplySMSButton.Visible = False
            Exit Sub

        Else 'Продолжаем выбор
            RezSMSTextBox.Text = "" 'Очистка поля если индекс уже не будет веден
            DelSMSButton.Visible = False
            ReplySMSButton.Visible = False

            ' Each Dial sleeps for one second, so deleting and re-listing takes about two seconds.
            Dial("AT+CMGD=" & IndexSMS)

            RezSMSListView.Items.Clear() 'Очищаем лист перед выволом списка SMS
            ' This re-lists with the same status value as InSMSButton.
            Dial("AT+CMGL=1") ' Отправили запрос на чтение СМС сообщений
        End If

    End Sub

    Private Sub RezSMSListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RezSMSListView.SelectedIndexChanged
        ' FocusedItem may be Nothing when the selection changes, which is why this block is
        ' wrapped in Try.
        Try
            DelSMSButton.Visible = True 'Отображаем кнопку Удалить
            ReplySMSButton.Visible = True 'Отображаем кнопку Ответить
            RezSMSTextBox.Text = RezSMSListView.FocusedItem.Text & vbCrLf & vbCrLf & vbCrLf & "Телефон: " & RezSMSListView.FocusedItem.SubItems(1).Text & vbTab & "Дата/Время: " & RezSMSListView.FocusedItem.SubItems(2).Text 'Блок вывода на форму выделенного сообщения
        Catch ex As Exception
            MsgBox("Ошибка отображения выделенного сообщения" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub NewSMSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSMSButton.Click
        SmsForm.Enabled = True ' Включаем SmsForm
        SmsForm.Visible = True ' Отображаем SmsForm
        SmsForm.Show()
        ' Чистим форму новой СМС
        SmsForm.SendSMSPhoneTextBox.Text = ""
        SmsForm.SendSMSTextBox.Text = ""
    End Sub

    Private Sub ReplySMSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplySMSButton.Click
        SmsForm.Enabled = True ' Включаем SmsForm
        SmsForm.Visible = True ' Отображаем SmsForm
        SmsForm.Show()
        SmsForm.CleanSMSButton.Visible = True
        ' Column 1 holds the decoded phone number of the selected message.
        SmsForm.SendSMSPhoneTextBox.Text = RezSMSListView.FocusedItem.SubItems(1).Text
    End Sub
#End Region

End Class
