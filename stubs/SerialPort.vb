' Stand-in for System.IO.Ports.SerialPort, compiled in its place off Windows (see
' Automanager.vbproj). Mono's SerialPort cannot open a pseudo-terminal and never raises
' DataReceived, and no GSM modem is attached here, so this line leads straight to the stand-in
' modem (Modem.vb) on the port named by the setting MODEM_PORT. Only what the forms call is here.
Imports System.Collections.Concurrent
Imports System.ComponentModel

Namespace Global.System.IO.Ports

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPort
        Inherits Component

        Public Event DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

        Private name As String = "COM1"
        Public Property PortName As String
            Get
                Return name
            End Get
            Set(ByVal value As String)
                If IsOpen Then Throw New InvalidOperationException("The port is open.")
                name = value
            End Set
        End Property
        Public Property BaudRate As Integer = 9600

        Private modem As Global.Automanager.Modem
        ' The modem's replies waiting to be raised, one DataReceived each (or each piece, below);
        ' Nothing while closed.
        Private replies As BlockingCollection(Of String)
        Private ReadOnly received As New ConcurrentQueue(Of Char)
        Private chunk As Integer

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Shared Function GetPortNames() As String()
            Dim name As String = Environment.GetEnvironmentVariable("MODEM_PORT")
            If String.IsNullOrEmpty(name) Then Return New String() {}
            Return New String() {name}
        End Function

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return replies IsNot Nothing
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            If Array.IndexOf(GetPortNames(), PortName) < 0 Then Throw New IOException("The port '" & PortName & "' does not exist.")
            If modem Is Nothing Then modem = New Global.Automanager.Modem()
            Integer.TryParse(Environment.GetEnvironmentVariable("MODEM_CHUNK"), chunk)
            replies = New BlockingCollection(Of String)
            Dim worker As New Threading.Thread(AddressOf Deliver)
            worker.IsBackground = True
            worker.Start(replies)
            Queue(modem.Connect())
        End Sub

        Public Sub Close()
            If replies IsNot Nothing Then replies.CompleteAdding()
            replies = Nothing
        End Sub

        Public Sub Write(ByVal text As String)
            If Not IsOpen Then Throw New InvalidOperationException("The port is closed.")
            Queue(modem.Write(text))
        End Sub

        ' What is written reaches the modem at once, so nothing waits to be sent.
        Public Sub DiscardOutBuffer()
        End Sub

        Public ReadOnly Property BytesToRead() As Integer
            Get
                Return received.Count
            End Get
        End Property

        Public Function ReadChar() As Integer
            Dim c As Char
            If Not received.TryDequeue(c) Then Throw New TimeoutException()
            Return AscW(c)
        End Function

        Private Sub Queue(ByVal answers As List(Of String))
            For Each answer As String In answers
                replies.Add(answer)
            Next
        End Sub

        ' One worker thread raises DataReceived once a reply, in order, and the next only after
        ' the handler of the previous one has returned, so that no read mixes two replies. With
        ' the setting MODEM_CHUNK, it raises it once a piece of that many characters, as a real
        ' line may split a reply anywhere.
        Private Sub Deliver(ByVal queue As Object)
            Dim pending As BlockingCollection(Of String) = CType(queue, BlockingCollection(Of String))
            For Each answer As String In pending.GetConsumingEnumerable()
                Dim size As Integer = If(chunk > 0, chunk, answer.Length)
                For first As Integer = 0 To answer.Length - 1 Step size
                    If pending IsNot replies Then Exit For
                    For Each c As Char In answer.Substring(first, Math.Min(size, answer.Length - first))
                        received.Enqueue(c)
                    Next
                    RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs())
                Next
            Next
        End Sub
    End Class
End Namespace
