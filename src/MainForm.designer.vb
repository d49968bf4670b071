<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Удалить переопределения Dispose чтобы очистить список компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'ПРИМЕЧАНИЕ: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TerminalPage = New System.Windows.Forms.TabPage
        Me.USSDRequestTextBox = New System.Windows.Forms.TextBox
        Me.RequestLabel = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.USSDHelpComboBox = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ATHelpComboBox = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ModemCommandLabel = New System.Windows.Forms.Label
        Me.StopButton = New System.Windows.Forms.Button
        Me.SendUSSDButton = New System.Windows.Forms.Button
        Me.USSDDialogTextBox = New System.Windows.Forms.TextBox
        Me.SendUSSDRequestTextBox = New System.Windows.Forms.TextBox
        Me.SMSPage = New System.Windows.Forms.TabPage
        Me.DispSMSPanel = New System.Windows.Forms.Panel
        Me.RezSMSListView = New System.Windows.Forms.ListView
        Me.Message = New System.Windows.Forms.ColumnHeader
        Me.Phone = New System.Windows.Forms.ColumnHeader
        Me.Time = New System.Windows.Forms.ColumnHeader
        Me.SMSIndex = New System.Windows.Forms.ColumnHeader
        Me.DirSMSPanel = New System.Windows.Forms.Panel
        Me.ReplySMSButton = New System.Windows.Forms.Button
        Me.DelSMSButton = New System.Windows.Forms.Button
        Me.NewSMSButton = New System.Windows.Forms.Button
        Me.OutSMSButton = New System.Windows.Forms.Button
        Me.InSMSButton = New System.Windows.Forms.Button
        Me.ResSMSPanel = New System.Windows.Forms.Panel
        Me.RezSMSTextBox = New System.Windows.Forms.TextBox
        Me.TripPage = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.SettingsPage = New System.Windows.Forms.TabPage
        Me.OBDSettingsPanel = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.ModemPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.SettingsBaudRatePortComboBox = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SettingsNumberPortComboBox = New System.Windows.Forms.ComboBox
        Me.SettingsButton = New System.Windows.Forms.Button
        Me.SettingsLabel = New System.Windows.Forms.Label
        Me.AboutPage = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.AboutLabel = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ExitButton = New System.Windows.Forms.Button
        Me.StatusBarPanel = New System.Windows.Forms.Panel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.NewSMSPanel = New System.Windows.Forms.Panel
        Me.NewSMSPictureBox = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TerminalPage.SuspendLayout()
        Me.SMSPage.SuspendLayout()
        Me.DispSMSPanel.SuspendLayout()
        Me.DirSMSPanel.SuspendLayout()
        Me.ResSMSPanel.SuspendLayout()
        Me.TripPage.SuspendLayout()
        Me.SettingsPage.SuspendLayout()
        Me.OBDSettingsPanel.SuspendLayout()
        Me.ModemPanel.SuspendLayout()
        Me.AboutPage.SuspendLayout()
        Me.StatusBarPanel.SuspendLayout()
        Me.NewSMSPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TerminalPage)
        Me.TabControl1.Controls.Add(Me.SMSPage)
        Me.TabControl1.Controls.Add(Me.TripPage)
        Me.TabControl1.Controls.Add(Me.SettingsPage)
        Me.TabControl1.Controls.Add(Me.AboutPage)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(798, 399)
        Me.TabControl1.TabIndex = 1
        '
        'TerminalPage
        '
        Me.TerminalPage.Controls.Add(Me.USSDRequestTextBox)
        Me.TerminalPage.Controls.Add(Me.RequestLabel)
        Me.TerminalPage.Controls.Add(Me.Label10)
        Me.TerminalPage.Controls.Add(Me.USSDHelpComboBox)
        Me.TerminalPage.Controls.Add(Me.Label6)
        Me.TerminalPage.Controls.Add(Me.ATHelpComboBox)
        Me.TerminalPage.Controls.Add(Me.Label1)
        Me.TerminalPage.Controls.Add(Me.ModemCommandLabel)
        Me.TerminalPage.Controls.Add(Me.StopButton)
        Me.TerminalPage.Controls.Add(Me.SendUSSDButton)
        Me.TerminalPage.Controls.Add(Me.USSDDialogTextBox)
        Me.TerminalPage.Controls.Add(Me.SendUSSDRequestTextBox)
        Me.TerminalPage.Location = New System.Drawing.Point(4, 25)
        Me.TerminalPage.Name = "TerminalPage"
        Me.TerminalPage.Size = New System.Drawing.Size(790, 370)
        Me.TerminalPage.Text = "AT-USSD (Терминал)"
        '
        'USSDRequestTextBox
        '
        Me.USSDRequestTextBox.Location = New System.Drawing.Point(3, 82)
        Me.USSDRequestTextBox.Name = "USSDRequestTextBox"
        Me.USSDRequestTextBox.Size = New System.Drawing.Size(295, 23)
        Me.USSDRequestTextBox.TabIndex = 2
        '
        'RequestLabel
        '
        Me.RequestLabel.Location = New System.Drawing.Point(3, 60)
        Me.RequestLabel.Name = "RequestLabel"
        Me.RequestLabel.Size = New System.Drawing.Size(295, 22)
        Me.RequestLabel.Text = "USSD-запрос (кодируется в PDU-формате)"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(242, 303)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(187, 22)
        Me.Label10.Text = "Справочник USSD-запросов"
        '
        'USSDHelpComboBox
        '
        Me.USSDHelpComboBox.Items.Add("*100# - Баланс")
        Me.USSDHelpComboBox.Items.Add("*111# - Мобильный портал")
        Me.USSDHelpComboBox.Location = New System.Drawing.Point(242, 328)
        Me.USSDHelpComboBox.Name = "USSDHelpComboBox"
        Me.USSDHelpComboBox.Size = New System.Drawing.Size(187, 23)
        Me.USSDHelpComboBox.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 303)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(212, 22)
        Me.Label6.Text = "Справочник АТ-команд"
        '
        'ATHelpComboBox
        '
        Me.ATHelpComboBox.Items.Add("AT - Проверка связи")
        Me.ATHelpComboBox.Items.Add("ATI0 - Параметры модема")
        Me.ATHelpComboBox.Items.Add("ATZ - Сброс до заводских настроек")
        Me.ATHelpComboBox.Location = New System.Drawing.Point(3, 328)
        Me.ATHelpComboBox.Name = "ATHelpComboBox"
        Me.ATHelpComboBox.Size = New System.Drawing.Size(212, 23)
        Me.ATHelpComboBox.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(444, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 20)
        Me.Label1.Text = "Диалоговое окно"
        '
        'ModemCommandLabel
        '
        Me.ModemCommandLabel.Location = New System.Drawing.Point(3, 11)
        Me.ModemCommandLabel.Name = "ModemCommandLabel"
        Me.ModemCommandLabel.Size = New System.Drawing.Size(295, 20)
        Me.ModemCommandLabel.Text = "AT - команды в модем"
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(326, 139)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(94, 90)
        Me.StopButton.TabIndex = 4
        Me.StopButton.Text = "STOP & Clean"
        '
        'SendUSSDButton
        '
        Me.SendUSSDButton.Location = New System.Drawing.Point(326, 34)
        Me.SendUSSDButton.Name = "SendUSSDButton"
        Me.SendUSSDButton.Size = New System.Drawing.Size(94, 90)
        Me.SendUSSDButton.TabIndex = 1
        Me.SendUSSDButton.Text = "Отправить"
        Me.SendUSSDButton.Visible = False
        '
        'USSDDialogTextBox
        '
        Me.USSDDialogTextBox.Location = New System.Drawing.Point(444, 34)
        Me.USSDDialogTextBox.Multiline = True
        Me.USSDDialogTextBox.Name = "USSDDialogTextBox"
        Me.USSDDialogTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.USSDDialogTextBox.Size = New System.Drawing.Size(343, 195)
        Me.USSDDialogTextBox.TabIndex = 3
        '
        'SendUSSDRequestTextBox
        '
        Me.SendUSSDRequestTextBox.Location = New System.Drawing.Point(3, 34)
        Me.SendUSSDRequestTextBox.Name = "SendUSSDRequestTextBox"
        Me.SendUSSDRequestTextBox.Size = New System.Drawing.Size(295, 23)
        Me.SendUSSDRequestTextBox.TabIndex = 0
        '
        'SMSPage
        '
        Me.SMSPage.Controls.Add(Me.DispSMSPanel)
        Me.SMSPage.Controls.Add(Me.DirSMSPanel)
        Me.SMSPage.Controls.Add(Me.ResSMSPanel)
        Me.SMSPage.Location = New System.Drawing.Point(4, 25)
        Me.SMSPage.Name = "SMSPage"
        Me.SMSPage.Size = New System.Drawing.Size(790, 370)
        Me.SMSPage.Text = "SMS (Служба коротких сообщений)"
        '
        'DispSMSPanel
        '
        Me.DispSMSPanel.Controls.Add(Me.RezSMSListView)
        Me.DispSMSPanel.Location = New System.Drawing.Point(106, 193)
        Me.DispSMSPanel.Name = "DispSMSPanel"
        Me.DispSMSPanel.Size = New System.Drawing.Size(684, 177)
        '
        'RezSMSListView
        '
        Me.RezSMSListView.Columns.Add(Me.Message)
        Me.RezSMSListView.Columns.Add(Me.Phone)
        Me.RezSMSListView.Columns.Add(Me.Time)
        Me.RezSMSListView.Columns.Add(Me.SMSIndex)
        Me.RezSMSListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RezSMSListView.FullRowSelect = True
        Me.RezSMSListView.Location = New System.Drawing.Point(0, 0)
        Me.RezSMSListView.Name = "RezSMSListView"
        Me.RezSMSListView.Size = New System.Drawing.Size(684, 177)
        Me.RezSMSListView.TabIndex = 0
        Me.RezSMSListView.View = System.Windows.Forms.View.Details
        '
        'Message
        '
        Me.Message.Text = "Сообщение"
        Me.Message.Width = 400
        '
        'Phone
        '
        Me.Phone.Text = "Телефон"
        Me.Phone.Width = 100
        '
        'Time
        '
        Me.Time.Text = "Дата/Время"
        Me.Time.Width = 130
        '
        'SMSIndex
        '
        Me.SMSIndex.Text = "#"
        Me.SMSIndex.Width = 18
        '
        'DirSMSPanel
        '
        Me.DirSMSPanel.Controls.Add(Me.ReplySMSButton)
        Me.DirSMSPanel.Controls.Add(Me.DelSMSButton)
        Me.DirSMSPanel.Controls.Add(Me.NewSMSButton)
        Me.DirSMSPanel.Controls.Add(Me.OutSMSButton)
        Me.DirSMSPanel.Controls.Add(Me.InSMSButton)
        Me.DirSMSPanel.Location = New System.Drawing.Point(0, 0)
        Me.DirSMSPanel.Name = "DirSMSPanel"
        Me.DirSMSPanel.Size = New System.Drawing.Size(100, 370)
        '
        'ReplySMSButton
        '
        Me.ReplySMSButton.Location = New System.Drawing.Point(3, 64)
        Me.ReplySMSButton.Name = "ReplySMSButton"
        Me.ReplySMSButton.Size = New System.Drawing.Size(94, 55)
        Me.ReplySMSButton.TabIndex = 4
        Me.ReplySMSButton.Text = "Ответить"
        Me.ReplySMSButton.Visible = False
        '
        'DelSMSButton
        '
        Me.DelSMSButton.Location = New System.Drawing.Point(3, 124)
        Me.DelSMSButton.Name = "DelSMSButton"
        Me.DelSMSButton.Size = New System.Drawing.Size(94, 55)
        Me.DelSMSButton.TabIndex = 3
        Me.DelSMSButton.Text = "Удалить"
        Me.DelSMSButton.Visible = False
        '
        'NewSMSButton
        '
        Me.NewSMSButton.Location = New System.Drawing.Point(3, 3)
        Me.NewSMSButton.Name = "NewSMSButton"
        Me.NewSMSButton.Size = New System.Drawing.Size(94, 55)
        Me.NewSMSButton.TabIndex = 2
        Me.NewSMSButton.Text = "Новое"
        '
        'OutSMSButton
        '
        Me.OutSMSButton.Location = New System.Drawing.Point(3, 277)
        Me.OutSMSButton.Name = "OutSMSButton"
        Me.OutSMSButton.Size = New System.Drawing.Size(94, 90)
        Me.OutSMSButton.TabIndex = 1
        Me.OutSMSButton.Text = "Отправленные"
        Me.OutSMSButton.Visible = False
        '
        'InSMSButton
        '
        Me.InSMSButton.Location = New System.Drawing.Point(3, 185)
        Me.InSMSButton.Name = "InSMSButton"
        Me.InSMSButton.Size = New System.Drawing.Size(94, 90)
        Me.InSMSButton.TabIndex = 0
        Me.InSMSButton.Text = "Входящие"
        '
        'ResSMSPanel
        '
        Me.ResSMSPanel.Controls.Add(Me.RezSMSTextBox)
        Me.ResSMSPanel.Location = New System.Drawing.Point(106, 0)
        Me.ResSMSPanel.Name = "ResSMSPanel"
        Me.ResSMSPanel.Size = New System.Drawing.Size(684, 187)
        '
        'RezSMSTextBox
        '
        Me.RezSMSTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RezSMSTextBox.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.RezSMSTextBox.Location = New System.Drawing.Point(0, 0)
        Me.RezSMSTextBox.Multiline = True
        Me.RezSMSTextBox.Name = "RezSMSTextBox"
        Me.RezSMSTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RezSMSTextBox.Size = New System.Drawing.Size(684, 187)
        Me.RezSMSTextBox.TabIndex = 0
        '
        'TripPage
        '
        Me.TripPage.Controls.Add(Me.Label9)
        Me.TripPage.Location = New System.Drawing.Point(4, 25)
        Me.TripPage.Name = "TripPage"
        Me.TripPage.Size = New System.Drawing.Size(790, 370)
        Me.TripPage.Text = "Бортовой компьютер"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(105, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(580, 66)
        Me.Label9.Text = "В разработке." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ожидайте в версии 3.0"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SettingsPage
        '
        Me.SettingsPage.Controls.Add(Me.OBDSettingsPanel)
        Me.SettingsPage.Controls.Add(Me.ModemPanel)
        Me.SettingsPage.Location = New System.Drawing.Point(4, 25)
        Me.SettingsPage.Name = "SettingsPage"
        Me.SettingsPage.Size = New System.Drawing.Size(790, 370)
        Me.SettingsPage.Text = "Настройки"
        '
        'OBDSettingsPanel
        '
        Me.OBDSettingsPanel.Controls.Add(Me.Label2)
        Me.OBDSettingsPanel.Controls.Add(Me.ComboBox1)
        Me.OBDSettingsPanel.Controls.Add(Me.Label7)
        Me.OBDSettingsPanel.Controls.Add(Me.ComboBox2)
        Me.OBDSettingsPanel.Controls.Add(Me.Button1)
        Me.OBDSettingsPanel.Controls.Add(Me.Label8)
        Me.OBDSettingsPanel.Location = New System.Drawing.Point(311, 3)
        Me.OBDSettingsPanel.Name = "OBDSettingsPanel"
        Me.OBDSettingsPanel.Size = New System.Drawing.Size(169, 364)
        Me.OBDSettingsPanel.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 36)
        Me.Label2.Text = "Настройки порта OBDII-USB адаптера"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.Add("115200")
        Me.ComboBox1.Items.Add("38400")
        Me.ComboBox1.Items.Add("9600")
        Me.ComboBox1.Location = New System.Drawing.Point(3, 153)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(163, 23)
        Me.ComboBox1.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 20)
        Me.Label7.Text = "Скорость COM-порта"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(3, 74)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(163, 23)
        Me.ComboBox2.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(23, 246)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(122, 58)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Установить"
        Me.Button1.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(163, 20)
        Me.Label8.Text = "Номер COM-порта"
        '
        'ModemPanel
        '
        Me.ModemPanel.Controls.Add(Me.Label5)
        Me.ModemPanel.Controls.Add(Me.SettingsBaudRatePortComboBox)
        Me.ModemPanel.Controls.Add(Me.Label4)
        Me.ModemPanel.Controls.Add(Me.SettingsNumberPortComboBox)
        Me.ModemPanel.Controls.Add(Me.SettingsButton)
        Me.ModemPanel.Controls.Add(Me.SettingsLabel)
        Me.ModemPanel.Location = New System.Drawing.Point(3, 3)
        Me.ModemPanel.Name = "ModemPanel"
        Me.ModemPanel.Size = New System.Drawing.Size(169, 364)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 36)
        Me.Label5.Text = "Настройки управляющего порта модема"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SettingsBaudRatePortComboBox
        '
        Me.SettingsBaudRatePortComboBox.Items.Add("115200")
        Me.SettingsBaudRatePortComboBox.Items.Add("38400")
        Me.SettingsBaudRatePortComboBox.Items.Add("9600")
        Me.SettingsBaudRatePortComboBox.Location = New System.Drawing.Point(3, 153)
        Me.SettingsBaudRatePortComboBox.Name = "SettingsBaudRatePortComboBox"
        Me.SettingsBaudRatePortComboBox.Size = New System.Drawing.Size(163, 23)
        Me.SettingsBaudRatePortComboBox.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 20)
        Me.Label4.Text = "Скорость COM-порта"
        '
        'SettingsNumberPortComboBox
        '
        Me.SettingsNumberPortComboBox.Location = New System.Drawing.Point(3, 74)
        Me.SettingsNumberPortComboBox.Name = "SettingsNumberPortComboBox"
        Me.SettingsNumberPortComboBox.Size = New System.Drawing.Size(163, 23)
        Me.SettingsNumberPortComboBox.TabIndex = 4
        '
        'SettingsButton
        '
        Me.SettingsButton.Location = New System.Drawing.Point(23, 246)
        Me.SettingsButton.Name = "SettingsButton"
        Me.SettingsButton.Size = New System.Drawing.Size(122, 58)
        Me.SettingsButton.TabIndex = 0
        Me.SettingsButton.Text = "Установить"
        Me.SettingsButton.Visible = False
        '
        'SettingsLabel
        '
        Me.SettingsLabel.Location = New System.Drawing.Point(3, 51)
        Me.SettingsLabel.Name = "SettingsLabel"
        Me.SettingsLabel.Size = New System.Drawing.Size(163, 20)
        Me.SettingsLabel.Text = "Номер COM-порта"
        '
        'AboutPage
        '
        Me.AboutPage.Controls.Add(Me.Label3)
        Me.AboutPage.Controls.Add(Me.AboutLabel)
        Me.AboutPage.Location = New System.Drawing.Point(4, 25)
        Me.AboutPage.Name = "AboutPage"
        Me.AboutPage.Size = New System.Drawing.Size(790, 370)
        Me.AboutPage.Text = "О программе"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(-1, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 29)
        Me.Label3.Text = "Версия 2.0"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AboutLabel
        '
        Me.AboutLabel.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.AboutLabel.Location = New System.Drawing.Point(3, 87)
        Me.AboutLabel.Name = "AboutLabel"
        Me.AboutLabel.Size = New System.Drawing.Size(784, 113)
        Me.AboutLabel.Text = "Программа создана Sample Labs." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "По вопросам" & _
            " работы программы обращайтесь в гостевую книгу" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "HTTP://guestbook.example"
        Me.AboutLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 405)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(216, 24)
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(690, 405)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(101, 47)
        Me.ExitButton.TabIndex = 3
        Me.ExitButton.Text = "Выход ->"
        '
        'StatusBarPanel
        '
        Me.StatusBarPanel.Controls.Add(Me.StatusBar1)
        Me.StatusBarPanel.Location = New System.Drawing.Point(0, 432)
        Me.StatusBarPanel.Name = "StatusBarPanel"
        Me.StatusBarPanel.Size = New System.Drawing.Size(219, 23)
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, -1)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(219, 24)
        Me.StatusBar1.Text = "StatusBar1"
        '
        'NewSMSPanel
        '
        Me.NewSMSPanel.Controls.Add(Me.NewSMSPictureBox)
        Me.NewSMSPanel.Location = New System.Drawing.Point(637, 405)
        Me.NewSMSPanel.Name = "NewSMSPanel"
        Me.NewSMSPanel.Size = New System.Drawing.Size(47, 47)
        '
        'NewSMSPictureBox
        '
        Me.NewSMSPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewSMSPictureBox.Image = CType(resources.GetObject("NewSMSPictureBox.Image"), System.Drawing.Image)
        Me.NewSMSPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.NewSMSPictureBox.Name = "NewSMSPictureBox"
        Me.NewSMSPictureBox.Size = New System.Drawing.Size(47, 47)
        Me.NewSMSPictureBox.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(798, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.NewSMSPanel)
        Me.Controls.Add(Me.StatusBarPanel)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "Автоменеджер"
        Me.TabControl1.ResumeLayout(False)
        Me.TerminalPage.ResumeLayout(False)
        Me.SMSPage.ResumeLayout(False)
        Me.DispSMSPanel.ResumeLayout(False)
        Me.DirSMSPanel.ResumeLayout(False)
        Me.ResSMSPanel.ResumeLayout(False)
        Me.TripPage.ResumeLayout(False)
        Me.SettingsPage.ResumeLayout(False)
        Me.OBDSettingsPanel.ResumeLayout(False)
        Me.ModemPanel.ResumeLayout(False)
        Me.AboutPage.ResumeLayout(False)
        Me.StatusBarPanel.ResumeLayout(False)
        Me.NewSMSPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TerminalPage As System.Windows.Forms.TabPage
    Friend WithEvents SettingsPage As System.Windows.Forms.TabPage
    Friend WithEvents AboutPage As System.Windows.Forms.TabPage
    Friend WithEvents AboutLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents SendUSSDButton As System.Windows.Forms.Button
    Friend WithEvents USSDDialogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SendUSSDRequestTextBox As System.Windows.Forms.TextBox
    Friend WithEvents USSDRequestTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ModemCommandLabel As System.Windows.Forms.Label
    Friend WithEvents RequestLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsNumberPortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SMSPage As System.Windows.Forms.TabPage
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents ModemPanel As System.Windows.Forms.Panel
    Friend WithEvents SettingsBaudRatePortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OBDSettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TripPage As System.Windows.Forms.TabPage
    Friend WithEvents ResSMSPanel As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DirSMSPanel As System.Windows.Forms.Panel
    Friend WithEvents DispSMSPanel As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents NewSMSPanel As System.Windows.Forms.Panel
    Friend WithEvents NewSMSPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents USSDHelpComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ATHelpComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DelSMSButton As System.Windows.Forms.Button
    Friend WithEvents NewSMSButton As System.Windows.Forms.Button
    Friend WithEvents OutSMSButton As System.Windows.Forms.Button
    Friend WithEvents InSMSButton As System.Windows.Forms.Button
    Friend WithEvents RezSMSListView As System.Windows.Forms.ListView
    Friend WithEvents Phone As System.Windows.Forms.ColumnHeader
    Friend WithEvents Message As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReplySMSButton As System.Windows.Forms.Button
    Friend WithEvents Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents RezSMSTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SMSIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel

End Class
