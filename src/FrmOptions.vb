''' <summary>
''' Options dialog that copies the application settings and the current nickname into its controls
''' on load, and writes them back when OK is clicked. Control keeps OK disabled while the nickname
''' is empty or the listen address is not accepted. Popup and sound choices are stored as combined
''' integer flags. The network restarts only when the address, port or TTL actually changed.
''' </summary>
Friend Class FrmOptions

    Private Sub FrmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TxtPseudo.Text = ClsUdp.Pseudo
        ChkShowIP.Checked = My.Settings.ShowClientIP
        UDInterval.Value = My.Settings.IntervalRefreshList
        UDDel.Value = My.Settings.NbRefreshBeforeDel

        ' Each popup box is checked when its flag bit is set in the stored integer; the sound
        ' boxes below do the same test with <> 0.
        ChkPopAck.Checked = (My.Settings.Popups And EPopups.Ack) > 0
        ChkPopMsg.Checked = (My.Settings.Popups And EPopups.Message) > 0
        ChkPopNew.Checked = (My.Settings.Popups And EPopups.AddClient) > 0
        ChkPopRmv.Checked = (My.Settings.Popups And EPopups.RmvClient) > 0
        TBPopOpacity.Value = My.Settings.Opacity

        UDPopDelay.Value = My.Settings.PopupTimeOut

        Dim StrIP() As String = My.Settings.IPListen.Split("."c)
        If StrIP.Length <> 4 Then
            UDIP1.Value = 255
            UDIP2.Value = 255
            UDIP3.Value = 255
            UDIP4.Value = 255
        Else
            UDIP1.Value = CInt(StrIP(0))
            UDIP2.Value = CInt(StrIP(1))
            UDIP3.Value = CInt(StrIP(2))
            UDIP4.Value = CInt(StrIP(3))
        End If

        UDIPPort.Value = My.Settings.PortListen
        UDIPTTL.Value = My.Settings.IPTTL

        ChkSndConnect.Checked = (My.Settings.Sons And ESound.Connect) <> 0
        ChkSndDeconnect.Checked = (My.Settings.Sons And ESound.Deconnect) <> 0

        ChkSndMsg.Checked = (My.Settings.Sons And ESound.Message) <> 0
        ChkSndAck.Checked = (My.Settings.Sons And ESound.Ack) <> 0
        ChkSndAddClnt.Checked = (My.Settings.Sons And ESound.AddClient) <> 0
        ChkSndRmvClnt.Checked = (My.Settings.Sons And ESound.RmvClient) <> 0

        ChkLog.Checked = My.Settings.ShowLog

    End Sub

    Private Sub TBPopOpacity_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBPopOpacity.MouseHover
        ' Previews the chosen popup opacity on this form, so a value of 80 shows it at 0.8.
        Me.Opacity = TBPopOpacity.Value / 100
    End Sub

    Private Sub TBPopOpacity_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBPopOpacity.MouseLeave
        ' Leaving the slider restores full opacity, so the preview lasts only while the pointer is
        ' over it.
        Me.Opacity = 1
    End Sub

    Private Sub TBPopOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBPopOpacity.Scroll
        Me.Opacity = TBPopOpacity.Value / 100
    End Sub

    Private Sub Values_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPseudo.TextChanged, UDIP1.ValueChanged, _
    UDIP2.ValueChanged, UDIP3.ValueChanged, UDIP4.ValueChanged

        ' Setting these controls in Load can raise the same events, so the OK button's state
        ' follows the loaded values as well as user edits.
        Control()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click

        ClsUdp.Pseudo = TxtPseudo.Text
        My.Settings.ShowClientIP = ChkShowIP.Checked
        My.Settings.IntervalRefreshList = UDInterval.Value
        My.Settings.NbRefreshBeforeDel = UDDel.Value

        Dim RestartNetwork As Boolean
        Dim Flags As Integer = 0
        ' Each checked box adds its flag value once, so checking Ack and Message stores
        ' EPopups.Ack + EPopups.Message.
        If ChkPopAck.Checked Then Flags += EPopups.Ack
        If ChkPopMsg.Checked Then Flags += EPopups.Message
        If ChkPopNew.Checked Then Flags += EPopups.AddClient
        If ChkPopRmv.Checked Then Flags += EPopups.RmvClient
        My.Settings.Popups = Flags

        My.Settings.Opacity = TBPopOpacity.Value
        My.Settings.PopupTimeOut = UDPopDelay.Value

        Dim IP As String = String.Join(".", CStr(UDIP1.Value), CStr(UDIP2.Value), CStr(UDIP3.Value), CStr(UDIP4.Value))
        ' Compared before the new values are stored, since afterwards the old ones are gone.
        RestartNetwork = (My.Settings.IPListen <> IP) Or (My.Settings.PortListen <> CUShort(UDIPPort.Value)) Or _
        (My.Settings.IPTTL <> CInt(UDIPTTL.Value))

        My.Settings.IPListen = IP
        My.Settings.PortListen = CUShort(UDIPPort.Value)
        My.Settings.IPTTL = CInt(UDIPTTL.Value)

        ' Called only after the new address, port and TTL have been written to settings.
        If RestartNetwork Then ClsUdp.RestartNetwork()

        Flags = 0
        Flags += MdlFriend.IIF(Of Integer)(ChkSndConnect.Checked, ESound.Connect, 0)
        Flags += MdlFriend.IIF(Of Integer)(ChkSndDeconnect.Checked, ESound.Deconnect, 0)
        Flags += MdlFriend.IIF(Of Integer)(ChkSndMsg.Checked, ESound.Message, 0)
        Flags += MdlFriend.IIF(Of Integer)(ChkSndAck.Checked, ESound.Ack, 0)
        Flags += MdlFriend.IIF(Of Integer)(ChkSndAddClnt.Checked, ESound.AddClient, 0)
        Flags += MdlFriend.IIF(Of Integer)(ChkSndRmvClnt.Checked, ESound.RmvClient, 0)
        My.Settings.Sons = Flags

        My.Settings.ShowLog = ChkLog.Checked

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Control()

        Dim Valid As Boolean = True

        ' An empty nickname alone is enough to disable OK.
        Valid = Valid And TxtPseudo.Text.Length > 0

        If UDIP1.Value = 255 Then
            Valid = Valid And UDIP2.Value = 255 And UDIP3.Value = 255 And UDIP4.Value = 255
        ElseIf UDIP1.Value >= 224 And UDIP1.Value <= 239 Then
        Else
            Valid = False
        End If

        CmdOK.Enabled = Valid

    End Sub

    Private Sub CmdSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSound.Click

        Dim FrmSon As New FrmSound
        FrmSon.ShowDialog(Me)

        ' ShowDialog does not dispose the form when it closes, so it is released here.
        FrmSon.Dispose()

    End Sub

End Class
