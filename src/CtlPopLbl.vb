' Fills a popup label, derived from CtlPopBase, with the text of a ClsDistant and colours its
' background by event type: yellow for Ack, green for Add and red for Rmv.
Option Explicit On
Option Strict On
Option Infer Off

Friend NotInheritable Class CtlPopLbl
    Inherits CtlPopBase

    Public Enum EType
        Ack
        Add
        Rmv
    End Enum

    Protected Overrides ReadOnly Property FullHeight() As Integer
        Get
            ' The full height follows the label's current height instead of a fixed value.
            Return Lbl.Height
        End Get
    End Property


    Public Sub Init(ByVal pDist As ClsUdp.ClsDistant, ByVal pType As CtlPopLbl.EType)
        Lbl.Text = pDist.ToString

        Select Case pType
            Case EType.Ack
                Lbl.BackColor = Drawing.Color.FromArgb(255, 255, 0)

            Case EType.Add
                Lbl.BackColor = Drawing.Color.FromArgb(0, 255, 0)

            Case EType.Rmv
                Lbl.BackColor = Drawing.Color.FromArgb(255, 0, 0)

        End Select
    End Sub

End Class
