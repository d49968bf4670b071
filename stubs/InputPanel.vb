' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the soft keyboard of Windows CE, which
' exists on no other system. A desktop has a real keyboard, so this panel only keeps the state
' the forms set; it shows nothing.
Namespace Global.Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits System.ComponentModel.Component

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' True while the soft keyboard would be shown.
        ''' </summary>
        Public Property Enabled As Boolean
    End Class
End Namespace
