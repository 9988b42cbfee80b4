Public Class UdpTests
    <Fact>
    Public Sub PeerAnnouncesAndSendsMessageWithAck()
        Using lBob As New Peer
            lBob.Send(2, "", "Bob")
            Assert.True(WaitFor(Function() ClsUdp.Distants.Any(Function(d) d.Pseudo = "Bob")))
            lBob.Send(Datagram(3, "Bob", "Moi", "Bonjour").Concat({CByte(0)}).ToArray)
            Assert.Equal(Datagram(4, "Moi", "Bob"), lBob.Receive())
            Assert.Contains(ClsUdp.Messages, Function(m) m.Message = "Bonjour" AndAlso m.Distant.Pseudo = "Bob")
        End Using
    End Sub
End Class
