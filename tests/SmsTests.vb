Imports System.Reflection

''' <summary>
''' The SMS jobs: inbox, read, delete, the new-message icon, new, reply, send, clean, cancel, exit.
''' </summary>
Public Class SmsTests

    ' Starts with the stand-in SIM and lists the inbox with "Входящие".
    Private Shared Function OpenInbox() As MainForm
        Dim form As MainForm = Start("COM9", Sim, Nothing)
        form.TabControl1.SelectedIndex = 1
        form.InSMSButton.PerformClick()
        Assert.True(WaitFor(Function() form.RezSMSListView.Items.Count = 3))
        Return form
    End Function

    Private Shared Sub Choose(ByVal form As MainForm, ByVal index As Integer)
        ' Focused and Selected are both set, as a user's click sets both; the form then shows that
        ' message.
        form.RezSMSListView.Items(index).Focused = True
        form.RezSMSListView.Items(index).Selected = True
    End Sub

    Private Shared Function Row(ByVal item As ListViewItem) As String()
        ' Returns the column texts in order, which for the inbox are text, phone, date and storage
        ' index.
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    <Theory>
    <InlineData(0)>
    <InlineData(5)>
    Public Sub InboxListsReadMessagesDecoded(ByVal piece As Integer)
        ' Piece 5 splits each +CMGL reply into five-character reads, so the decoded rows also
        ' check that the form joins split lines.
        Dim form As MainForm = InPieces(piece, AddressOf OpenInbox)

        ' The fourth column is the index the modem gave in +CMGL, the message's position in the
        ' SIM file counted from 1.
        Assert.Equal({"Привет! Как дела?", "79031234567", "14-12-2026 09:30:00( 67)", "1"}, Row(form.RezSMSListView.Items(0)))
        Assert.Equal({"Баланс: 150 руб.", "79261112233", "10-12-2026 18:05:42( 67)", "2"}, Row(form.RezSMSListView.Items(1)))
        Assert.Equal({"Часть 1 длинного сообщения", "74951234567", "12-12-2026 12:00:00( 67)", "3"}, Row(form.RezSMSListView.Items(2)))
    End Sub

    <Fact>
    Public Sub SelectingMessageShowsIt()
        Dim form As MainForm = OpenInbox()

        Choose(form, 1)

        ' The message text, three line breaks, then phone and date separated by a tab.
        Assert.Equal("Баланс: 150 руб." & vbCrLf & vbCrLf & vbCrLf & "Телефон: 79261112233" & vbTab & "Дата/Время: 10-12-2026 18:05:42( 67)", form.RezSMSTextBox.Text)
        Assert.True(form.ReplySMSButton.Visible)
        Assert.True(form.DelSMSButton.Visible)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesOnlyOnOk()
        Dim form As MainForm = OpenInbox()

        Choose(form, 1)
        ' Cancel keeps all three rows, yet delete and reply are hidden afterwards.
        Assert.Equal({"Удаляем сообщение № 2 ?"}, Answer(AddressOf form.DelSMSButton.PerformClick, "Cancel"))
        Assert.Equal(3, form.RezSMSListView.Items.Count)
        Assert.False(form.DelSMSButton.Visible)
        Assert.False(form.ReplySMSButton.Visible)

        Choose(form, 2)
        Assert.Equal({"Удаляем сообщение № 3 ?"}, Answer(AddressOf form.DelSMSButton.PerformClick, "OK"))
        Assert.True(WaitFor(Function() form.RezSMSListView.Items.Count = 2))
        Assert.Equal({"1", "2"}, form.RezSMSListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text))

        ' Listing again drops the chosen message, and with it delete and reply.
        Choose(form, 0)
        form.InSMSButton.PerformClick()
        Assert.True(WaitFor(Function() form.RezSMSListView.Items.Count = 2))
        Assert.False(form.DelSMSButton.Visible)
        Assert.False(form.ReplySMSButton.Visible)
    End Sub

    <Fact>
    Public Sub NewMessageIconOpensSmsTab()
        Dim form As MainForm = Start("COM9", Sim, Nothing)
        Assert.True(WaitFor(Function() form.NewSMSPictureBox.Visible))

        ' A PictureBox has no PerformClick, so Control's protected OnClick is invoked by
        ' reflection to raise Click.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.NewSMSPictureBox, {EventArgs.Empty})

        Assert.Equal(1, form.TabControl1.SelectedIndex)
        Assert.False(form.NewSMSPictureBox.Visible)
    End Sub

    <Fact>
    Public Sub NewOpensEmptyFormAndCountsCharacters()
        Dim form As MainForm = Start("COM9", Sim, Nothing)
        Dim sms As SmsForm = Automanager.My.MyProject.Forms.SmsForm
        ' A number typed beforehand shows that New empties the form, whose default instance keeps
        ' its text between uses.
        sms.SendSMSPhoneTextBox.Text = "123"
        form.TabControl1.SelectedIndex = 1

        form.NewSMSButton.PerformClick()

        Assert.True(sms.Visible)
        Assert.Equal("", sms.SendSMSPhoneTextBox.Text)
        Assert.Equal("", sms.SendSMSTextBox.Text)
        sms.SendSMSTextBox.Text = "Привет"
        ' The count follows the text as it changes: six letters give six.
        Assert.Equal("6 знаков", sms.SignCountSmsTextBox.Text)
    End Sub

    <Fact>
    Public Sub ReplyOpensFormWithSender()
        Dim form As MainForm = OpenInbox()
        Choose(form, 1)

        form.ReplySMSButton.PerformClick()

        Dim sms As SmsForm = Automanager.My.MyProject.Forms.SmsForm
        Assert.True(sms.Visible)
        Assert.Equal("79261112233", sms.SendSMSPhoneTextBox.Text)
    End Sub

    <Fact>
    Public Sub SendDeliversNumberAndTextAsStoredOrFlash()
        Dim form As MainForm = Start("COM9", Sim, Nothing)
        form.TabControl1.SelectedIndex = 1
        Dim network As New IO.StringWriter()
        Dim console As IO.TextWriter = System.Console.Out
        System.Console.SetOut(network)
        Try
            Send(form, "+79031234567", "Привет, мир", False)
            Send(form, "380441234567", "Тест", True)
        Finally
            System.Console.SetOut(console)
        End Try

        ' Splitting on both CR LF and LF keeps the check independent of the platform's newline.
        Assert.Equal({"SMS to 79031234567: Привет, мир", "Flash SMS to 380441234567: Тест"}, network.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.DoesNotContain("ERROR", form.USSDDialogTextBox.Text)
    End Sub

    Private Shared Sub Send(ByVal form As MainForm, ByVal phone As String, ByVal text As String, ByVal onScreen As Boolean)
        form.NewSMSButton.PerformClick()
        Dim sms As SmsForm = Automanager.My.MyProject.Forms.SmsForm
        sms.SendSMSPhoneTextBox.Text = phone
        sms.SendSMSTextBox.Text = text
        sms.RadioButton2.Checked = onScreen
        sms.RadioButton1.Checked = Not onScreen

        Answer(AddressOf sms.SendSMSButton.PerformClick)

        Assert.True(WaitFor(Function() form.USSDDialogTextBox.Text.Contains("+CMGS:")))
        Assert.Equal("Сообщение отправлено!", form.StatusBar1.Text)
        Assert.False(sms.Visible)
        ' Clearing the dialog keeps the next call's wait for +CMGS: from being met by this reply.
        form.USSDDialogTextBox.Text = ""
    End Sub

    <Fact>
    Public Sub CleanKeepsNumberOnNoAndCancelHides()
        Dim form As MainForm = OpenInbox()
        Choose(form, 1)
        form.ReplySMSButton.PerformClick()
        Dim sms As SmsForm = Automanager.My.MyProject.Forms.SmsForm

        sms.SendSMSTextBox.Text = "Текст"
        ' No clears only the text; Yes below clears the number too.
        Assert.Equal({"Номер телефона тоже?"}, Answer(AddressOf sms.CleanSMSButton.PerformClick, "No"))
        Assert.Equal("79261112233", sms.SendSMSPhoneTextBox.Text)
        Assert.Equal("", sms.SendSMSTextBox.Text)

        sms.SendSMSTextBox.Text = "Текст"
        Answer(AddressOf sms.CleanSMSButton.PerformClick, "Yes")
        Assert.Equal("", sms.SendSMSPhoneTextBox.Text)
        Assert.Equal("", sms.SendSMSTextBox.Text)

        sms.CancelSMSButton.PerformClick()
        Assert.False(sms.Visible)
        ' Cancel also hides reply and delete on the main window.
        Assert.False(form.ReplySMSButton.Visible)
        Assert.False(form.DelSMSButton.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesProgram()
        Dim form As MainForm = Start("COM9", Sim, Nothing)

        form.ExitButton.PerformClick()

        Assert.True(WaitFor(Function() form.IsDisposed))
    End Sub
End Class
