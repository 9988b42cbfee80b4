' Fills a popup with a message's sender and text; its full height is fixed at 200 instead of
' following a control.
Option Explicit On
Option Strict On
Option Infer Off

Friend NotInheritable Class CtlPopMsg
    Inherits CtlPopBase

    Protected Overrides ReadOnly Property FullHeight() As Integer
        Get
            Return 200
        End Get
    End Property


    Public Sub Init(ByVal pMessage As ClsUdp.ClsMessage)
        LblSender.Text = pMessage.Distant.ToString
        TxtMsg.Text = pMessage.Message
    End Sub

End Class
