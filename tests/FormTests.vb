Imports ElveVel.My

''' <summary>The forms as a user drives them.</summary>
Public Class FormTests

    ''' <summary>
    ''' Two peers on free ports announce themselves with a type 2 datagram, an empty string, then a
    ''' pseudo, so that the program lists them before the message dialog is opened from the reply
    ''' button.
    ''' </summary>
    <Fact>
    Public Sub SendMessageToPickedRecipients()
        Using lLea As New Peer, lMax As New Peer
            lLea.Send(2, "", "Lea")
            Assert.True(WaitFor(Function() Listed("Lea")))
            lMax.Send(2, "", "Max")
            Assert.True(WaitFor(Function() Listed("Max")))
            ClickLater(Sub() Main.CmdMsgReply.PerformClick())
            Dim lMsg As FrmMessage = Opened(Of FrmMessage)()
            UI(Sub()
                   ' The pseudo box is emptied first so that CmdAdd's result holds only the two
                   ' picked names.
                   lMsg.TxtPseudo.Text = ""
                   For i As Integer = 0 To lMsg.LstPseudos.Items.Count - 1
                       Dim lPseudo As String = CType(lMsg.LstPseudos.Items(i), ClsUdp.ClsDistant).Pseudo
                       ' Every entry is set explicitly, so any other listed contact, such as the
                       ' program itself, ends up unselected.
                       lMsg.LstPseudos.SetSelected(i, lPseudo = "Lea" OrElse lPseudo = "Max")
                   Next
                   ' CmdAdd joins the picked pseudos with ";" and clears the selection, which the
                   ' next two asserts check.
                   lMsg.CmdAdd.PerformClick()
                   Assert.Equal("Lea;Max", lMsg.TxtPseudo.Text)
                   Assert.Equal(0, lMsg.LstPseudos.SelectedItems.Count)
               End Sub)

            ' An empty message is refused with a warning, and the dialog stays.
            ClickLater(Sub() lMsg.CmdOK.PerformClick())
            ' The warning is a message box from the framework, so Dialog finds it by its assembly
            ' and not by its type.
            Dim lWarn As Form = Dialog()
            Assert.NotNull(lWarn)
            ' Setting DialogResult closes the modal box, so the ShowDialog call inside CmdOK's
            ' click returns and the click queued by ClickLater ends.
            UI(Sub() lWarn.DialogResult = DialogResult.OK)
            Assert.True(UI(Function() lMsg.Visible))

            ' This socket is opened only after the refused click, so what it collects comes from
            ' the valid send that follows.
            Using lNet As New Peer(Port)
                UI(Sub()
                       lMsg.TxtMsg.Text = "Salut"
                       lMsg.ChkAck.Checked = True
                       lMsg.CmdOK.PerformClick()
                   End Sub)
                ' The expected datagram is type 3 with the sender "Moi", the recipients "Lea;Max"
                ' and the text. WithAck appends a final 0 byte because ChkAck is checked. Receives
                ' skips any other datagram that comes first.
                Assert.True(lNet.Receives(WithAck(Datagram(3, "Moi", "Lea;Max", "Salut"))))
            End Using
            ' The dialog closes after the send, so its visibility is polled rather than read once.
            Assert.True(WaitFor(Function() UI(Function() Not lMsg.Visible)))
        End Using
    End Sub

    ''' <summary>
    ''' A type 3 datagram from "Ray" to "Moi" is shown in the main panel, and the reply dialog must
    ''' then be prefilled with that sender.
    ''' </summary>
    <Fact>
    Public Sub ReplyGoesToTheShownSender()
        Using lRay As New Peer
            lRay.Send(3, "Ray", "Moi", "Question")
            Assert.True(WaitFor(Function() UI(Function() Main.TxtMessage.Text) = "Question"))
            ClickLater(Sub() Main.CmdMsgReply.PerformClick())
            Dim lMsg As FrmMessage = Opened(Of FrmMessage)()
            Assert.Equal("Ray", UI(Function() lMsg.TxtPseudo.Text))
            ' Cancel closes the modal dialog, so a plain Invoke is enough here.
            UI(Sub() lMsg.CmdCancel.PerformClick())
            Assert.True(WaitFor(Function() UI(Function() Not lMsg.Visible)))
        End Using
    End Sub

    <Fact>
    Public Sub BrowseAndDeleteMessages()
        ' Earlier tests leave messages behind. Clearing the list lets the positions below count
        ' only this test's messages.
        UI(Sub() ClsUdp.Messages.Clear())
        Using lBob As New Peer
            For Each lText As String In {"m1", "m2", "m3"}
                lBob.Send(3, "Bob", "Moi", lText)
                ' Each send is awaited before the next one, so m1, m2 and m3 are stored in that
                ' order.
                Assert.True(WaitFor(Function() UI(Function() Main.TxtMessage.Text) = lText))
            Next
            ' The newest message is shown at 3/3, with Previous enabled and Next disabled.
            Shows("m3", 3, 3, True, False)
            UI(Sub() Main.CmdMsgPrevious.PerformClick())
            Shows("m2", 2, 3, True, True)
            UI(Sub() Main.CmdMsgPrevious.PerformClick())
            Shows("m1", 1, 3, False, True)

            ' A new message does not pull a reader away from an older one.
            lBob.Send(3, "Bob", "Moi", "m4")
            ' The count rises to 4 while the text stays m1. That is the state that the following
            ' Shows checks.
            Assert.True(WaitFor(Function() UI(Function() Main.GPMsg.Text) = "Messages (1/4)"))
            Shows("m1", 1, 4, False, True)

            ' Deleting m1 at position 1 shows the message that followed it, m2, now at 1/3.
            UI(Sub() Main.CmdMsgDel.PerformClick())
            Shows("m2", 1, 3, False, True)
            ' Two Next clicks go from m2 to m4 at 3/3. Deleting that last message then falls back
            ' to m3 at 2/2.
            UI(Sub() Main.CmdMsgNext.PerformClick())
            UI(Sub() Main.CmdMsgNext.PerformClick())
            Shows("m4", 3, 3, True, False)
            UI(Sub() Main.CmdMsgDel.PerformClick())
            Shows("m3", 2, 2, True, False)
            UI(Sub()
                   ' The last two deletes empty the list, which leaves every navigation button
                   ' disabled.
                   Main.CmdMsgDel.PerformClick()
                   Main.CmdMsgDel.PerformClick()
                   Assert.Equal("Pas de messages", Main.LblMsg.Text)
                   Assert.Equal("Messages (0/0)", Main.GPMsg.Text)
                   Assert.False(Main.CmdMsgDel.Enabled OrElse Main.CmdMsgNext.Enabled OrElse Main.CmdMsgPrevious.Enabled)
               End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Checks one state of the message panel. Del is expected to be enabled whenever a message is
    ''' shown.
    ''' </summary>
    Private Sub Shows(pText As String, pPos As Integer, pCount As Integer, pPrevious As Boolean, pNext As Boolean)
        UI(Sub()
               Assert.Equal(pText, Main.TxtMessage.Text)
               Assert.Equal(String.Format("Messages ({0}/{1})", pPos, pCount), Main.GPMsg.Text)
               Assert.True(Main.CmdMsgDel.Enabled)
               Assert.Equal(pPrevious, Main.CmdMsgPrevious.Enabled)
               Assert.Equal(pNext, Main.CmdMsgNext.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub ChangePseudoIsSavedShownAndSent()
        Try
            Using lNet As New Peer(Port)
                ' The peer bound to the program's port catches the announce. The test expects its
                ' strings to be "Moi" then "Zoe".
                Answer("Zoe", "OK")
                Assert.True(lNet.Receives(Datagram(2, "Moi", "Zoe")))
            End Using
            ' The new pseudo must reach three places: ClsUdp, the saved setting and the main
            ' window's label.
            Assert.Equal("Zoe", ClsUdp.Pseudo)
            Assert.Equal("Zoe", Settings.Pseudo)
            Assert.Equal("Zoe", UI(Function() Main.TxtActPseudo.Text))
            ' Cancel, or an empty answer, keeps it.
            Answer("Léo", "Cancel")
            Answer("", "OK")
            Assert.Equal("Zoe", ClsUdp.Pseudo)
        Finally
            ' Other tests send to and expect "Moi", so the pseudo is put back even when an assert
            ' fails.
            ClsUdp.Pseudo = "Moi"
        End Try
    End Sub

    ''' <summary>Types pText in the "..." button's input box and clicks pButton.</summary>
    Private Sub Answer(pText As String, pButton As String)
        ' ClickLater is used because the button opens a modal input box, and Invoke would block
        ' until that box closed.
        ClickLater(Sub() Main.CmdChangePseudo.PerformClick())
        Dim lBox As Form = Dialog()
        UI(Sub()
               Dim lCtls As New List(Of Control)
               ' The lambda calls itself through lAll. That works because lAll is assigned before
               ' the first call, lAll(lBox).
               Dim lAll As Action(Of Control) = Sub(c)
                                                    lCtls.Add(c)
                                                    For Each lChild As Control In c.Controls : lAll(lChild) : Next
                                                End Sub
               ' The whole control tree is walked because the box's TextBox and buttons can sit
               ' inside containers. Single also asserts that there is exactly one text box and one
               ' button with that caption.
               lAll(lBox)
               lCtls.OfType(Of TextBox).Single.Text = pText
               lCtls.OfType(Of Button).Single(Function(b) b.Text = pButton).PerformClick()
           End Sub)
        ' Waiting until the box closes keeps the next Answer's Dialog from finding this one.
        Assert.True(WaitFor(Function() UI(Function() Not lBox.Visible)))
    End Sub

    <Fact>
    Public Sub OptionsLoadValidateSaveAndRestartNetwork()
        ' The UDP thread is stopped for the whole test, and Online in Finally brings it back.
        Offline()
        Try
            ' No socket while the address is a multicast group: the dialog takes no other.
            Settings.IPListen = "239.1.2.3"
            Settings.ShowClientIP = True
            Settings.IntervalRefreshList = 45
            Settings.NbRefreshBeforeDel = 4
            Settings.Popups = EPopups.AddClient Or EPopups.Message
            Settings.Opacity = 60
            Settings.PopupTimeOut = 12
            Settings.IPTTL = 20
            Settings.Sons = ESound.Connect Or ESound.Message
            Settings.ShowLog = True
            Dim lOpt As FrmOptions = OpenOptions()
            UI(Sub()
                   Assert.Equal("Moi", lOpt.TxtPseudo.Text)
                   Assert.True(lOpt.ChkShowIP.Checked AndAlso lOpt.ChkLog.Checked)
                   Assert.Equal({45D, 4D, 12D, 239D, 1D, 2D, 3D, CDec(Port), 20D}, {lOpt.UDInterval.Value, lOpt.UDDel.Value, lOpt.UDPopDelay.Value,
                                lOpt.UDIP1.Value, lOpt.UDIP2.Value, lOpt.UDIP3.Value, lOpt.UDIP4.Value, lOpt.UDIPPort.Value, lOpt.UDIPTTL.Value})
                   Assert.Equal(60, lOpt.TBPopOpacity.Value)
                   Assert.Equal({True, False, True, False}, {lOpt.ChkPopNew.Checked, lOpt.ChkPopRmv.Checked, lOpt.ChkPopMsg.Checked, lOpt.ChkPopAck.Checked})
                   Assert.Equal({True, False, True, False, False, False}, {lOpt.ChkSndConnect.Checked, lOpt.ChkSndDeconnect.Checked, lOpt.ChkSndMsg.Checked,
                                lOpt.ChkSndAck.Checked, lOpt.ChkSndAddClnt.Checked, lOpt.ChkSndRmvClnt.Checked})

                   ' Valider needs a pseudo and 255.255.255.255 or a group 224-239.
                   lOpt.TxtPseudo.Text = ""
                   Assert.False(lOpt.CmdOK.Enabled)
                   lOpt.TxtPseudo.Text = "Moi"
                   Assert.True(lOpt.CmdOK.Enabled)
                   lOpt.UDIP1.Value = 240
                   Assert.False(lOpt.CmdOK.Enabled)
                   lOpt.UDIP1.Value = 255
                   Assert.False(lOpt.CmdOK.Enabled)
                   lOpt.UDIP2.Value = 255 : lOpt.UDIP3.Value = 255 : lOpt.UDIP4.Value = 255
                   Assert.True(lOpt.CmdOK.Enabled)
                   ' The group address is put back so that the OK below keeps the program without
                   ' a socket.
                   lOpt.UDIP1.Value = 239 : lOpt.UDIP2.Value = 1 : lOpt.UDIP3.Value = 2 : lOpt.UDIP4.Value = 3

                   ' The opacity preview follows the track bar.
                   lOpt.TBPopOpacity.Value = 40
                   ' Setting Value in code does not raise Scroll, which WinForms raises only for
                   ' mouse or keyboard moves. OnScroll is therefore invoked through reflection so
                   ' that the preview updates.
                   GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lOpt.TBPopOpacity, {EventArgs.Empty})
                   ' 40 / 100 gives 0.4, compared to 2 decimal places.
                   Assert.Equal(0.4, lOpt.Opacity, 2)

                   ' Expected result: popups were AddClient or Message, and unchecking New while
                   ' checking Ack gives Message or Ack. Sounds were Connect or Message and become
                   ' Message or Ack the same way.
                   lOpt.ChkPopAck.Checked = True
                   lOpt.ChkPopNew.Checked = False
                   lOpt.ChkSndAck.Checked = True
                   lOpt.ChkSndConnect.Checked = False
                   lOpt.ChkLog.Checked = False
                   ' A new port is a network change, so this OK must log exactly one restart.
                   lOpt.UDIPPort.Value = Port + 1
                   lOpt.CmdOK.PerformClick()
               End Sub)
            Assert.Equal(EPopups.Message Or EPopups.Ack, CType(Settings.Popups, EPopups))
            Assert.Equal(ESound.Message Or ESound.Ack, CType(Settings.Sons, ESound))
            Assert.Equal(40, Settings.Opacity)
            Assert.Equal(Port + 1, CInt(Settings.PortListen))
            Assert.False(UI(Function() Main.GPLog.Visible))
            ' The first Restarts call sets the baseline, and it also counts the restart that the
            ' port change just caused.
            Assert.Equal(1, Restarts())

            ' Only a new address, port or TTL restarts the network; Annuler changes nothing.
            lOpt = OpenOptions()
            UI(Sub()
                   lOpt.UDInterval.Value = 60
                   lOpt.CmdOK.PerformClick()
               End Sub)
            Assert.Equal(60, Settings.IntervalRefreshList)
            ' Changing only the interval is saved but logs no restart, so the count stays 1.
            Assert.Equal(1, Restarts())
            lOpt = OpenOptions()
            UI(Sub()
                   lOpt.TxtPseudo.Text = "Autre"
                   lOpt.ChkLog.Checked = True
                   lOpt.UDIPTTL.Value = 30
                   lOpt.CmdCancel.PerformClick()
               End Sub)
            ' After Cancel, the pseudo, the log setting and the TTL all keep the values that were
            ' saved before.
            Assert.Equal("Moi", ClsUdp.Pseudo)
            Assert.False(Settings.ShowLog)
            Assert.Equal(20, Settings.IPTTL)
        Finally
            Settings.ShowLog = True
            Settings.ShowClientIP = False
            Settings.IntervalRefreshList = 30
            Settings.NbRefreshBeforeDel = 3
            Settings.PopupTimeOut = 10
            Settings.Sons = ESound.Aucun
            ' Online puts back the test address and port and waits for the UDP thread to listen
            ' again.
            Online()
        End Try
    End Sub

    Private mRestarts As Integer = -1

    ''' <summary>Network restarts logged since the first call.</summary>
    Private Function Restarts() As Integer
        ' Counts the restart lines in the Journal panel. The panel only keeps lines logged since
        ' it was created.
        Dim lCount As Integer = Journal().Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.Contains("Redémarrage de l'interface réseau"))
        ' xUnit builds a new instance for each test, so the baseline is per test. It is set one
        ' below the current count. For example, with 3 restart lines at the first call, mRestarts
        ' becomes 2 and the call returns 1. A fourth line would make a later call return 2.
        If mRestarts < 0 Then mRestarts = lCount - 1
        Return lCount - mRestarts
    End Function

    Private Function OpenOptions() As FrmOptions
        ClickLater(Sub() Main.CmdOption.PerformClick())
        Return Opened(Of FrmOptions)()
    End Function

    <Fact>
    Public Sub SoundsDialogStoresOnlyExistingFiles()
        ' GetTempFileName creates an empty file, so this path exists. The ack path below adds
        ' ".absent" so that it names no file.
        Dim lWav As String = IO.Path.GetTempFileName()
        Offline()
        Try
            Settings.IPListen = "239.1.2.3"
            Settings.SoundMsg = ""
            Settings.SoundAck = ""
            Dim lOpt As FrmOptions = OpenOptions()
            Dim lSnd As FrmSound = OpenSounds(lOpt)
            UI(Sub()
                   lSnd.SndMsg.OptPerso.Checked = True
                   lSnd.SndMsg.TxtFile.Text = lWav
                   lSnd.SndAck.OptPerso.Checked = True
                   lSnd.SndAck.TxtFile.Text = lWav & ".absent"
               End Sub)
            ' Playing a missing file tells so, and the dialog stays.
            ClickLater(Sub() lSnd.SndAck.CmdPlay.PerformClick())
            ' Playing the ack sound finds no file and shows an error box titled "Son".
            Dim lErr As Form = Dialog()
            Assert.Equal("Son", UI(Function() lErr.Text))
            UI(Sub() lErr.DialogResult = DialogResult.OK)
            ' OK keeps only the path that exists. The ack setting stays "".
            UI(Sub() lSnd.CmdOK.PerformClick())
            Assert.Equal(lWav, Settings.SoundMsg)
            Assert.Equal("", Settings.SoundAck)

            lSnd = OpenSounds(lOpt)
            UI(Sub()
                   Assert.True(lSnd.SndMsg.OptPerso.Checked)
                   Assert.Equal(lWav, lSnd.SndMsg.TxtFile.Text)
                   ' Because no file was stored for it, the ack sound reopens on the default
                   ' option.
                   Assert.True(lSnd.SndAck.OptDef.Checked)
                   ' Switching back to the default and then cancelling must leave the saved custom
                   ' path untouched.
                   lSnd.SndMsg.OptDef.Checked = True
                   lSnd.CmdCancel.PerformClick()
               End Sub)
            Assert.Equal(lWav, Settings.SoundMsg)
            UI(Sub() lOpt.CmdCancel.PerformClick())
        Finally
            Settings.SoundMsg = ""
            IO.File.Delete(lWav)
            Online()
        End Try
    End Sub

    Private Function OpenSounds(pOpt As FrmOptions) As FrmSound
        ClickLater(Sub() pOpt.CmdSound.PerformClick())
        Return Opened(Of FrmSound)()
    End Function

    <Fact>
    Public Sub EventPlaysItsSoundAsTheFlagsSay()
        ' The message sound is a pipe: it is opened when, and only when, the sound is played.
        Dim lPipe As String = IO.Path.Combine(IO.Path.GetTempPath(), "ElveVel-" & Port & ".wav")
        ' WaitForExit makes sure the pipe exists before the setting points at it.
        Diagnostics.Process.Start("mkfifo", lPipe).WaitForExit()
        Settings.SoundMsg = lPipe
        Dim lWriter As Diagnostics.Process = Nothing
        Try
            Using lBob As New Peer
                ' With no sound flags set, this message must not open the pipe.
                Settings.Sons = ESound.Aucun
                lBob.Send(3, "Bob", "Moi", "silence")
                ' A process of its own writes a short silent sound into it, once a reader opens it.
                IO.File.WriteAllBytes(lPipe & ".src", Wav)
                ' The cat process blocks on opening the pipe until a reader opens it, so its exit
                ' shows that the program played the sound.
                lWriter = Diagnostics.Process.Start("sh", String.Format("-c ""cat '{0}.src' > '{0}'""", lPipe))
                Assert.True(WaitFor(Function() UI(Function() Main.TxtMessage.Text) = "silence"))
                ' The message has been shown, and the writer is still blocked a second later, so
                ' no sound was played for it.
                Assert.False(lWriter.WaitForExit(1000))
                Settings.Sons = ESound.Message
                lBob.Send(3, "Bob", "Moi", "son")
                ' With the Message flag set, playing opens the pipe, and cat can finish writing
                ' and exit.
                Assert.True(lWriter.WaitForExit(5000))
            End Using
        Finally
            Settings.SoundMsg = ""
            Settings.Sons = ESound.Aucun
            ' A writer that is still blocked is killed so that it does not outlive the test.
            If lWriter IsNot Nothing AndAlso Not lWriter.HasExited Then lWriter.Kill()
            IO.File.Delete(lPipe)
            IO.File.Delete(lPipe & ".src")
        End Try
    End Sub

    ''' <summary>A short silent sound: 8 kHz, 8 bits, mono.</summary>
    Private ReadOnly Property Wav As Byte()
        Get
            ' The standard RIFF header follows. Its size field is 36 header bytes after this field
            ' plus 800 data bytes.
            Dim lData As New List(Of Byte)(Text.Encoding.ASCII.GetBytes("RIFF"))
            lData.AddRange(BitConverter.GetBytes(36 + 800))
            lData.AddRange(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            ' The fmt chunk is 16 bytes: format 1 (PCM) and 1 channel.
            lData.AddRange(BitConverter.GetBytes(16))
            lData.AddRange({CByte(1), CByte(0), CByte(1), CByte(0)})
            ' The sample rate is 8000. The byte rate is 8000 × 1 channel × 1 byte.
            lData.AddRange(BitConverter.GetBytes(8000))
            lData.AddRange(BitConverter.GetBytes(8000))
            ' The block align is 1 and the sample size is 8 bits.
            lData.AddRange({CByte(1), CByte(0), CByte(8), CByte(0)})
            lData.AddRange(Text.Encoding.ASCII.GetBytes("data"))
            lData.AddRange(BitConverter.GetBytes(800))
            ' In unsigned 8-bit PCM, 128 is the midpoint, so 800 such samples at 8000 per second
            ' give 0.1 s of silence.
            lData.AddRange(Enumerable.Repeat(CByte(128), 800))
            Return lData.ToArray
        End Get
    End Property

    <Fact>
    Public Sub TrayKeepsTheProgramUntilFermerIsConfirmed()
        ' Closing the window only hides it to the tray (a window manager is needed to see it go).
        UI(Sub() Main.Close())
        ' Close leaves the form alive because it only hides it to the tray.
        Assert.False(UI(Function() Main.IsDisposed))
        ' Fermer asks first: No keeps the program.
        ClickLater(Sub() Main.CtxMnuTrayClose.PerformClick())
        Dim lAsk As Form = Dialog()
        ' Answering No closes the question, and the main window must still be shown and alive.
        UI(Sub() lAsk.DialogResult = DialogResult.No)
        Assert.True(WaitFor(Function() UI(Function() Main.Visible AndAlso Not Main.IsDisposed)))

        ' Yes quits, and the peers are told. A second main window stands in, to keep this one.
        Dim lOther As FrmPrinc = UI(Function()
                                        Dim lFrm As New FrmPrinc
                                        lFrm.Show()
                                        Return lFrm
                                    End Function)
        Try
            Using lNet As New Peer(Port)
                ClickLater(Sub() lOther.CtxMnuTrayClose.PerformClick())
                lAsk = Dialog()
                UI(Sub() lAsk.DialogResult = DialogResult.Yes)
                Assert.True(WaitFor(Function() UI(Function() lOther.IsDisposed)))
                ' On quitting, the peers receive a type 2 datagram with "Moi" and an empty second
                ' string.
                Assert.True(lNet.Receives(Datagram(2, "Moi", "")))
            End Using
        Finally
            ' Online restores the test address and port and waits for the UDP thread, so the tests
            ' that follow can still send and receive.
            Online()
        End Try
    End Sub
End Class
