''' <summary>
''' Sets each sound control's SndType from ESound when the form loads. OK calls DefParams on all six
''' controls and then closes. Cancel closes without calling them.
''' </summary>
Friend Class FrmSound

    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Close()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        ' DefParams is called on every control before Close, so none of the six is left out when
        ' OK is pressed.
        SndAck.DefParams()
        SndAddClnt.DefParams()
        SndConnect.DefParams()
        SndDeconnect.DefParams()
        SndMsg.DefParams()
        SndRmvClnt.DefParams()
        Close()
    End Sub

    Private Sub FrmSound_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SndAck.SndType = MdlFriend.ESound.Ack
        SndAddClnt.SndType = MdlFriend.ESound.AddClient
        SndConnect.SndType = MdlFriend.ESound.Connect
        SndDeconnect.SndType = MdlFriend.ESound.Deconnect
        SndMsg.SndType = MdlFriend.ESound.Message
        SndRmvClnt.SndType = MdlFriend.ESound.RmvClient
    End Sub
End Class
