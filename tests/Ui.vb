Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user does. My.Application and its default instances belong
''' to the thread that asks for them, so each test starts its own main window on its own thread
''' and pumps that thread's messages, which carry the modem's replies and the message boxes.
''' </summary>
Friend Module Ui

    Friend ReadOnly Sim As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sim.txt")
    ' The texts of the message boxes that the last start showed.
    Friend Shown As List(Of String)

    ''' <summary>
    ''' Starts the program as My.Application does, with the stand-in modem on the given port, and
    ''' answers the message boxes of the start with the given buttons.
    ''' </summary>
    Friend Function Start(ByVal port As String, ByVal sim As String, ByVal rssi As String, ByVal ParamArray buttons() As String) As MainForm
        Environment.SetEnvironmentVariable("MODEM_PORT", port)
        Environment.SetEnvironmentVariable("MODEM_SIM", sim)
        Environment.SetEnvironmentVariable("MODEM_RSSI", rssi)
        Automanager.My.MyProject.Forms.MainForm = Nothing
        Automanager.My.MyProject.Forms.SmsForm = Nothing
        Dim app As WindowsFormsApplicationBase = Automanager.My.MyProject.Application
        Dim hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", hidden).Invoke(app, Nothing)
        Dim form As MainForm = CType(GetType(WindowsFormsApplicationBase).GetProperty("MainForm", hidden).GetValue(app, Nothing), MainForm)
        Assert.Same(Automanager.My.MyProject.Forms.MainForm, form)
        Shown = Answer(AddressOf form.Show, buttons)
        Assert.Equal(buttons.Length, Shown.Count)
        Return form
    End Function

    ''' <summary>
    ''' Runs the action, answers each message box it shows with the next of the buttons, pumps
    ''' until the replies it caused have arrived, and returns the texts of the boxes.
    ''' </summary>
    Friend Function Answer(ByVal action As Action, ByVal ParamArray buttons() As String) As List(Of String)
        Dim texts As New List(Of String)
        Using clicker As New Timer With {.Interval = 100}
            AddHandler clicker.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        If box.Modal AndAlso texts.Count < buttons.Length Then
                            texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                            box.Controls.OfType(Of Button)().First(Function(b) b.Text = buttons(texts.Count - 1)).PerformClick()
                        End If
                    Next
                End Sub
            clicker.Start()
            action()
        End Using
        Pump(300)
        Return texts
    End Function

    ''' <summary>
    ''' Runs the action, which starts the program, with the stand-in line handing each reply on in
    ''' pieces of the given size (0, whole), as a real line may split it anywhere.
    ''' </summary>
    Friend Function InPieces(Of T)(ByVal size As Integer, ByVal action As Func(Of T)) As T
        Environment.SetEnvironmentVariable("MODEM_CHUNK", size.ToString())
        Try
            Return action()
        Finally
            Environment.SetEnvironmentVariable("MODEM_CHUNK", Nothing)
        End Try
    End Function

    Friend Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Pumps until the condition holds, for five seconds at most, and tells whether it holds.
    ''' </summary>
    Friend Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim until As Date = Now.AddSeconds(5)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function
End Module
