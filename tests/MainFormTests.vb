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
    End Sub
End Class
