Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' The acknowledgement list and the close button are declared in the designer part.
''' </summary>
Friend Class FrmAck

End Class
