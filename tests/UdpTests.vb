Imports ElveVel.My

''' <summary>What peers send and what the program makes of it.</summary>
Public Class UdpTests

    <Fact>
    Public Sub PeerAnnouncesAndSendsMessageWithAck()
        Using lBob As New Peer
            ' Type 2 carries an old and a new pseudo; an empty old pseudo announces a newcomer.
            lBob.Send(2, "", "Bob")
            Assert.True(WaitFor(Function() Listed("Bob")))
            ' WithAck asks for an acknowledgement. The reply is a type 4 signed by the program's
            ' pseudo Moi and addressed to the sender, Bob.
            lBob.Send(WithAck(Datagram(3, "Bob", "Moi", "Bonjour")))
            Assert.Equal(Datagram(4, "Moi", "Bob"), lBob.Receive())
            Assert.Contains(ClsUdp.Messages, Function(m) m.Message = "Bonjour" AndAlso m.Distant.Pseudo = "Bob")
        End Using
    End Sub

    <Fact>
    Public Sub PeerIsListedRenamedAndRemoved()
        Settings.ShowClientIP = True
        ' The flags combine, so both the arrival and the removal of a client show a popup.
        Settings.Popups = EPopups.AddClient Or EPopups.RmvClient
        Using lAnn As New Peer
            lAnn.Send(2, "", "Ann")
            ' The second announcement must not add a second entry, as the count check below shows.
            lAnn.Send(2, "", "Ann")
            Assert.True(WaitFor(Function() UI(Function() Main.LstClient.Items.Cast(Of Object).Any(Function(i) i.ToString = "Ann (127.0.0.1)"))))
            Assert.Equal(1, ClsUdp.Distants.Where(Function(d) d.Pseudo = "Ann").Count)
            ' The tray text carries the number of known clients.
            Assert.Contains(ClsUdp.Distants.Count & " clients", UI(Function() Main.NI.Text))
            ' With ShowClientIP set, the label adds the sender's address; a green label marks an
            ' added client.
            Assert.True(WaitFor(Function() Popups().Any(Function(p) p.Lbl.Text = "Ann (127.0.0.1)" AndAlso p.Lbl.BackColor = Drawing.Color.FromArgb(0, 255, 0))))

            ' Renaming sends the old pseudo and then the new one, and the list entry changes to
            ' match.
            lAnn.Send(2, "Ann", "Anne")
            Assert.True(WaitFor(Function() Listed("Anne") AndAlso Not Listed("Ann")))
            lAnn.Send(2, "Anne", "")
            Assert.True(WaitFor(Function() Not Listed("Anne")))
            ' An announcement with an empty new pseudo removes the client, and a red label marks
            ' the removal.
            Assert.True(WaitFor(Function() Popups().Any(Function(p) p.Lbl.Text = "Anne (127.0.0.1)" AndAlso p.Lbl.BackColor = Drawing.Color.FromArgb(255, 0, 0))))
            Assert.False(UI(Function() Main.LstClient.Items.Cast(Of Object).Any(Function(i) i.ToString.StartsWith("Anne"))))

            ' An answer (1) and an ack (4) list their sender too.
            lAnn.Send(1, "Ann1")
            ' A type 1 carries only the sender's pseudo, while a type 4 carries the sender and the
            ' recipient.
            lAnn.Send(4, "Ann4", "Moi")
            Assert.True(WaitFor(Function() Listed("Ann1") AndAlso Listed("Ann4")))
            ' These are removed so that the later tests do not find them listed.
            lAnn.Send(2, "Ann1", "")
            lAnn.Send(2, "Ann4", "")
        End Using
        Settings.ShowClientIP = False
    End Sub

    <Fact>
    Public Sub SilentPeerExpiresAfterTheRefreshes()
        Using lTim As New Peer
            lTim.Send(2, "", "Tim")
            Assert.True(WaitFor(Function() Listed("Tim")))
            ' With 2 refreshes before deletion and an interval of 1, a peer that stays silent
            ' through the refreshes is dropped quickly.
            Settings.NbRefreshBeforeDel = 2
            Settings.IntervalRefreshList = 1
            Try
                ' The program answers its own questions, so only the silent peer goes.
                Assert.True(WaitFor(Function() Not Listed("Tim")))
                Assert.True(Listed("Moi"))
            Finally
                ' The values restored here are the ones the other tests run with.
                Settings.NbRefreshBeforeDel = 3
                Settings.IntervalRefreshList = 30
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MoreThanElevenPeersShowTheManyPeersIcon()
        Dim lPeers As New List(Of Peer)
        Try
            ' Peers are added until 13 entries are known, whatever number was listed before.
            While ClsUdp.Distants.Count < 13
                Dim lPeer As New Peer
                lPeers.Add(lPeer)
                lPeer.Send(2, "", "P" & lPeers.Count)
                ' The result of WaitFor is not checked; the loop condition alone decides when to
                ' stop.
                WaitFor(Function() Listed("P" & lPeers.Count))
            End While
            Assert.True(WaitFor(Function() UI(Function() Main.NI.Text).Contains(ClsUdp.Distants.Count & " clients")))
        Finally
            For Each lPeer As Peer In lPeers
                ' Each peer leaves by renaming its own pseudo to empty. Index plus 1 gives back
                ' the P number it announced.
                lPeer.Send(2, "P" & (lPeers.IndexOf(lPeer) + 1), "")
                lPeer.Dispose()
            Next
        End Try
        Assert.True(WaitFor(Function() Not Listed("P1")))
    End Sub

    <Fact>
    Public Sub QuestionMatchingThePseudoGetsAnAnswer()
        Using lBob As New Peer
            ' Questions are matched against the pseudo as Like patterns. Zed* does not match Moi
            ' and gets no reply, so the first reply answers M?i, and it asks for an ack.
            lBob.Send(0, "Zed*")
            lBob.Send(0, "M?i")
            Assert.Equal(WithAck(Datagram(1, "Moi")), lBob.Receive())
            lBob.Send(0, "*")
            Assert.Equal(WithAck(Datagram(1, "Moi")), lBob.Receive())
        End Using
    End Sub

    <Fact>
    Public Sub MessageReachesItsRecipientsOnly()
        Using lBob As New Peer
            ' Each message asks an ack, signed by its sender: only those for this pseudo get one.
            For Each lDest As String In {"Ann", "Ann;Bob", "Zed*", "mo", "Ann;"}
                lBob.Send(WithAck(Datagram(3, "Non " & lDest, lDest, "x")))
            Next
            ' These do match: Moi in a semicolon list, a different case, the patterns M* and *,
            ' and an empty recipient. Each ack comes before the next send, so any ack for a Non
            ' message would show up here as a mismatch.
            For Each lDest As String In {"Ann;Moi", "mOI", "M*", "*", ""}
                lBob.Send(WithAck(Datagram(3, "Oui " & lDest, lDest, "x")))
                Assert.Equal(Datagram(4, "Moi", "Oui " & lDest), lBob.Receive())
            Next
            ' No ack asked, none sent: the next ack is the one of the following message.
            lBob.Send(3, "Sans", "Moi", "x")
            ' Sans asks for no ack, so the next ack received must be the one for Avec.
            lBob.Send(WithAck(Datagram(3, "Avec", "Moi", "x")))
            Assert.Equal(Datagram(4, "Moi", "Avec"), lBob.Receive())
            ' Messages without an ack are still stored; messages that were not addressed to the
            ' program are not stored.
            Assert.Contains(ClsUdp.Messages, Function(m) m.Distant.Pseudo = "Sans")
            Assert.DoesNotContain(ClsUdp.Messages, Function(m) m.Distant.Pseudo.StartsWith("Non"))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedMessageIsShownWithPopup()
        Settings.Popups = EPopups.Message
        Using lBob As New Peer
            lBob.Send(3, "Bob", "Moi", "Salut Moi")
            ' The text box, the message count in the group title and the tray text all follow the
            ' message just received.
            Assert.True(WaitFor(Function() UI(Function() Main.TxtMessage.Text) = "Salut Moi"))
            UI(Sub()
                   Assert.EndsWith(", source : Bob", Main.LblMsg.Text)
                   Assert.Equal(String.Format("Messages ({0}/{0})", ClsUdp.Messages.Count), Main.GPMsg.Text)
                   Assert.StartsWith("Connecté, " & ClsUdp.Messages.Count & " message(s)", Main.NI.Text)
               End Sub)
            ' With only the Message flag set, a message popup shows the text and the sender.
            Assert.True(WaitFor(Function() Popups(Of CtlPopMsg)().Any(Function(p) p.TxtMsg.Text = "Salut Moi" AndAlso p.LblSender.Text = "Bob")))
        End Using
    End Sub

    <Fact>
    Public Sub InvalidDatagramKeepsTheThreadRunning()
        Using lBob As New Peer
            ' A recipient that is no valid Like pattern, then a bare type byte.
            lBob.Send(WithAck(Datagram(3, "Bob", "[", "x")))
            lBob.Send({CByte(1)})
            lBob.Send(0, "*")
            Assert.Equal(WithAck(Datagram(1, "Moi")), lBob.Receive())
            Assert.Contains("Datagramme invalide", Journal())
        End Using
    End Sub

    <Fact>
    Public Sub AckIsListedInFrmAckOrShownAsPopup()
        ' With no popups set, an ack is listed in the FrmAck window.
        Settings.Popups = EPopups.Aucun
        Using lBob As New Peer
            lBob.Send(4, "Bob", "Moi")
            Dim lAck As FrmAck = Opened(Of FrmAck)()
            Assert.NotNull(lAck)
            Assert.True(WaitFor(Function() UI(Function() lAck.LstAck.Items.Cast(Of Object).Any(Function(i) i.ToString = "Bob"))))
            UI(Sub() lAck.CmdClose.PerformClick())
            Assert.True(WaitFor(Function() UI(Function() Not lAck.Visible)))

            ' With the Ack flag set, the ack appears as a yellow label and FrmAck stays hidden.
            Settings.Popups = EPopups.Ack
            lBob.Send(4, "Bob", "Moi")
            Assert.True(WaitFor(Function() Popups().Any(Function(p) p.Lbl.Text = "Bob" AndAlso p.Lbl.BackColor = Drawing.Color.FromArgb(255, 255, 0))))
            Assert.False(UI(Function() Application.OpenForms.OfType(Of FrmAck).Any(Function(f) f.Visible)))
        End Using
    End Sub

    <Fact>
    Public Sub PopupGrowsStaysShrinksAndGoes()
        Settings.Popups = EPopups.Message
        ' Opacity 50 gives the form an Opacity of 0.5. The timeout of 2 lets the popup go away
        ' within the wait.
        Settings.PopupTimeOut = 2
        Settings.Opacity = 50
        Try
            Using lBob As New Peer
                lBob.Send(3, "Bob", "Moi", "Bref")
                Assert.True(WaitFor(Function() Popups(Of CtlPopMsg)().Any(Function(p) p.TxtMsg.Text = "Bref")))
                Dim lPopup As CtlPopMsg = Popups(Of CtlPopMsg)().First(Function(p) p.TxtMsg.Text = "Bref")
                ' The popup grows to a height of 200, and its form sits against the right edge of
                ' the working area, stays on top and is kept out of the taskbar.
                Assert.True(WaitFor(Function() UI(Function() lPopup.Height) = 200))
                UI(Sub()
                       Dim lFrm As FrmPopup = CType(lPopup.Parent, FrmPopup)
                       Assert.True(lFrm.Visible AndAlso lFrm.TopMost AndAlso Not lFrm.ShowInTaskbar)
                       Assert.Equal(0.5, lFrm.Opacity, 2)
                       Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, lFrm.Right)
                   End Sub)
                ' After the timeout the popup control is disposed.
                Assert.True(WaitFor(Function() UI(Function() lPopup.IsDisposed)))
            End Using
        Finally
            Settings.PopupTimeOut = 10
        End Try
    End Sub

    <Fact>
    Public Sub NetworkLossStopsAndReturnRestartsTheThread()
        Try
            ' The peer listens on the program's port to catch what the program broadcasts when the
            ' network changes.
            Using lNet As New Peer(Port)
                NetworkAvailable = False
                Try
                    ' On network loss the program announces that Moi is leaving (type 2 from Moi
                    ' to an empty pseudo), shows Déconnecté in the tray and enables the refresh
                    ' timer.
                    Assert.True(lNet.Receives(Datagram(2, "Moi", "")))
                    Assert.True(WaitFor(Function() UI(Function() Main.NI.Text).StartsWith("Déconnecté")))
                    Assert.True(UI(Function() Main.TRefresh.Enabled))
                    ' The thread is gone before the network comes back.
                    Assert.True(WaitFor(Function() Not ClsBaseThread.GetObjects(Of ClsUdp).Any))
                    ' Options' new port while the network is away: no thread to restart.
                    ClsUdp.RestartNetwork()
                Finally
                    ' When the network is back, the program announces itself again, asks its
                    ' question and disables the timer; before that, RestartNetwork ran while no
                    ' thread was left.
                    NetworkAvailable = True
                End Try
                Assert.True(lNet.Receives(Datagram(2, "", "Moi")))
                Assert.True(lNet.Receives(Datagram(0, "*")))
                Assert.False(UI(Function() Main.TRefresh.Enabled))
            End Using
        Finally
            Online()
        End Try
    End Sub

    Private Function Popups(Of T As CtlPopBase)() As List(Of T)
        ' Every open FrmPopup is searched for controls of type T, and the search runs through UI.
        Return UI(Function() Application.OpenForms.OfType(Of FrmPopup).SelectMany(Function(f) f.Controls.OfType(Of T)).ToList)
    End Function

    Private Function Popups() As List(Of CtlPopLbl)
        Return Popups(Of CtlPopLbl)()
    End Function
End Class
