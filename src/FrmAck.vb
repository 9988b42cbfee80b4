Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' The acknowledgement list and the close button are declared in the designer part.
''' </summary>
Friend Class FrmAck

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' The form is shown modeless, so DialogResult alone does not close it.
        Close()
    End Sub

End Class
