<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SmsForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SendSMSPhoneTextBox = New System.Windows.Forms.TextBox
        Me.SendSMSTextBox = New System.Windows.Forms.TextBox
        Me.SendSMSButton = New System.Windows.Forms.Button
        Me.CancelSMSButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.CleanSMSButton = New System.Windows.Forms.Button
        Me.SignCountSmsTextBox = New System.Windows.Forms.TextBox
        Me.AdressBookOpenButton = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SendSMSPhoneTextBox
        '
        Me.SendSMSPhoneTextBox.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.SendSMSPhoneTextBox.Location = New System.Drawing.Point(204, 28)
        Me.SendSMSPhoneTextBox.Name = "SendSMSPhoneTextBox"
        Me.SendSMSPhoneTextBox.Size = New System.Drawing.Size(187, 32)
        Me.SendSMSPhoneTextBox.TabIndex = 0
        '
        'SendSMSTextBox
        '
        Me.SendSMSTextBox.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Regular)
        Me.SendSMSTextBox.Location = New System.Drawing.Point(202, 70)
        Me.SendSMSTextBox.MaxLength = 70
        Me.SendSMSTextBox.Multiline = True
        Me.SendSMSTextBox.Name = "SendSMSTextBox"
        Me.SendSMSTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SendSMSTextBox.Size = New System.Drawing.Size(393, 90)
        Me.SendSMSTextBox.TabIndex = 0
        '
        'SendSMSButton
        '
        Me.SendSMSButton.Location = New System.Drawing.Point(3, 7)
        Me.SendSMSButton.Name = "SendSMSButton"
        Me.SendSMSButton.Size = New System.Drawing.Size(92, 75)
        Me.SendSMSButton.TabIndex = 3
        Me.SendSMSButton.Text = "Отправить"
        '
        'CancelSMSButton
        '
        Me.CancelSMSButton.Location = New System.Drawing.Point(3, 85)
        Me.CancelSMSButton.Name = "CancelSMSButton"
        Me.CancelSMSButton.Size = New System.Drawing.Size(92, 75)
        Me.CancelSMSButton.TabIndex = 4
        Me.CancelSMSButton.Text = "Отмена"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(204, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 18)
        Me.Label1.Text = "Номер телефона"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(400, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 26)
        Me.Label2.Text = "Длина сообщения:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Location = New System.Drawing.Point(98, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(98, 90)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 35)
        Me.Label3.Text = "Сообщение отправить:"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(3, 67)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(92, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "на экран"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(3, 41)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(92, 20)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = " в память"
        '
        'CleanSMSButton
        '
        Me.CleanSMSButton.Location = New System.Drawing.Point(98, 7)
        Me.CleanSMSButton.Name = "CleanSMSButton"
        Me.CleanSMSButton.Size = New System.Drawing.Size(98, 57)
        Me.CleanSMSButton.TabIndex = 5
        Me.CleanSMSButton.Text = "Очистить"
        Me.CleanSMSButton.Visible = False
        '
        'SignCountSmsTextBox
        '
        Me.SignCountSmsTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.SignCountSmsTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SignCountSmsTextBox.Location = New System.Drawing.Point(529, 44)
        Me.SignCountSmsTextBox.Name = "SignCountSmsTextBox"
        Me.SignCountSmsTextBox.Size = New System.Drawing.Size(66, 23)
        Me.SignCountSmsTextBox.TabIndex = 9
        '
        'AdressBookOpenButton
        '
        Me.AdressBookOpenButton.Location = New System.Drawing.Point(471, 7)
        Me.AdressBookOpenButton.Name = "AdressBookOpenButton"
        Me.AdressBookOpenButton.Size = New System.Drawing.Size(124, 32)
        Me.AdressBookOpenButton.TabIndex = 13
        Me.AdressBookOpenButton.Text = "Открыть"
        Me.AdressBookOpenButton.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(397, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 35)
        Me.Label4.Text = "Адресная книга"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Visible = False
        '
        'SmsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(598, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.AdressBookOpenButton)
        Me.Controls.Add(Me.SignCountSmsTextBox)
        Me.Controls.Add(Me.CleanSMSButton)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CancelSMSButton)
        Me.Controls.Add(Me.SendSMSButton)
        Me.Controls.Add(Me.SendSMSTextBox)
        Me.Controls.Add(Me.SendSMSPhoneTextBox)
        Me.Enabled = False
        Me.Name = "SmsForm"
        Me.Text = "Отправка SMS"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SendSMSPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SendSMSTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SendSMSButton As System.Windows.Forms.Button
    Friend WithEvents CancelSMSButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CleanSMSButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SignCountSmsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AdressBookOpenButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
