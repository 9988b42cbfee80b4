' Main tray window: it shows the shared ClsUdp state (pseudo, peer list, received messages,
' connection) in its controls and in a tray icon whose image encodes the peer count, pending
' messages and connectivity. ClsUdp events may arrive on other threads, so each handler re-invokes
' itself on the UI thread before touching controls, and most of them end in RefreshIcon.
' RefreshMsg keeps mActMsg pointing at an entry still held in ClsUdp.Messages. The navigation and
' delete buttons move mActMsg and then call RefreshMsg. A close request is turned into the tray
' show/minimise toggle unless the tray Quit confirmation has set mWantClose first.
Option Explicit On
Imports System.Collections.ObjectModel
Imports System.Net.Sockets
Imports System.Timers
Imports LanvoZo

Friend Class FrmPrinc
    ''' <summary>
    ''' Icons keyed by the strings RefreshIcon builds; filled once in Load, before any handler that
    ''' leads to RefreshIcon is attached.
    ''' </summary>
    Private mLstIcons As New Dictionary(Of String, Icon)
    ''' <summary>
    ''' Message currently displayed, or Nothing when there is none; RefreshMsg clears it once it is
    ''' no longer in ClsUdp.Messages.
    ''' </summary>
    Private mActMsg As ClsUdp.ClsMessage = Nothing
    ''' <summary>
    ''' Set only by the confirmed tray Quit, so FormClosing lets that one close through.
    ''' </summary>
    Private mWantClose As Boolean = False

    Private Sub FrmPrinc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtActPseudo.Text = ClsUdp.Pseudo
        GPLog.Visible = My.Settings.ShowLog

        ' Keys are "00" to "11", "p" for more peers and "Msg", each with a "Not" variant for the
        ' disconnected state.
        mLstIcons.Add("00", Icon.FromHandle(My.Resources.Task0.GetHicon()))
        mLstIcons.Add("01", Icon.FromHandle(My.Resources.Task1.GetHicon()))
        mLstIcons.Add("02", Icon.FromHandle(My.Resources.Task2.GetHicon()))
        mLstIcons.Add("03", Icon.FromHandle(My.Resources.Task3.GetHicon()))
        mLstIcons.Add("04", Icon.FromHandle(My.Resources.Task4.GetHicon()))
        mLstIcons.Add("05", Icon.FromHandle(My.Resources.Task5.GetHicon()))
        mLstIcons.Add("06", Icon.FromHandle(My.Resources.Task6.GetHicon()))
        mLstIcons.Add("07", Icon.FromHandle(My.Resources.Task7.GetHicon()))
        mLstIcons.Add("08", Icon.FromHandle(My.Resources.Task8.GetHicon()))
        mLstIcons.Add("09", Icon.FromHandle(My.Resources.Task9.GetHicon()))
        mLstIcons.Add("10", Icon.FromHandle(My.Resources.Task10.GetHicon()))
        mLstIcons.Add("11", Icon.FromHandle(My.Resources.Task11.GetHicon()))
        mLstIcons.Add("p", Icon.FromHandle(My.Resources.Taskp.GetHicon()))
        mLstIcons.Add("Msg", Icon.FromHandle(My.Resources.TaskReceive.GetHicon()))
        mLstIcons.Add("00Not", Icon.FromHandle(My.Resources.Task0Not.GetHicon()))
        mLstIcons.Add("01Not", Icon.FromHandle(My.Resources.Task1Not.GetHicon()))
        mLstIcons.Add("02Not", Icon.FromHandle(My.Resources.Task2Not.GetHicon()))
        mLstIcons.Add("03Not", Icon.FromHandle(My.Resources.Task3Not.GetHicon()))
        mLstIcons.Add("04Not", Icon.FromHandle(My.Resources.Task4Not.GetHicon()))
        mLstIcons.Add("05Not", Icon.FromHandle(My.Resources.Task5Not.GetHicon()))
        mLstIcons.Add("06Not", Icon.FromHandle(My.Resources.Task6Not.GetHicon()))
        mLstIcons.Add("07Not", Icon.FromHandle(My.Resources.Task7Not.GetHicon()))
        mLstIcons.Add("08Not", Icon.FromHandle(My.Resources.Task8Not.GetHicon()))
        mLstIcons.Add("09Not", Icon.FromHandle(My.Resources.Task9Not.GetHicon()))
        mLstIcons.Add("10Not", Icon.FromHandle(My.Resources.Task10Not.GetHicon()))
        mLstIcons.Add("11Not", Icon.FromHandle(My.Resources.Task11Not.GetHicon()))
        mLstIcons.Add("pNot", Icon.FromHandle(My.Resources.TaskpNot.GetHicon()))
        mLstIcons.Add("MsgNot", Icon.FromHandle(My.Resources.TaskReceiveNot.GetHicon()))

        ' Attached only after mLstIcons is complete, because these paths end in RefreshIcon, whose
        ' dictionary lookup would fail on a missing key.
        AddHandler ClsUdp.Ack, AddressOf Udp_Ack
        AddHandler ClsUdp.ChangeDistant, AddressOf Udp_ChangeDistant
        AddHandler ClsUdp.ChangePseudo, AddressOf Udp_ChangePseudo
        AddHandler ClsUdp.MessageReceive, AddressOf Udp_MessageReceive
        AddHandler My.Settings.SettingChanging, AddressOf Setting_SettingChanging
        AddHandler NetworkAvailabilityChanged, AddressOf RefreshIcon


        ' Sets the starting icon and tooltip before any event has fired.
        RefreshIcon()

        FrmPopup.Show()
        PlaySound(IIf(NetworkAvailable, ESound.Connect, ESound.Deconnect))

    End Sub

    Private Sub FrmPrinc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancels the listed close reasons, including ApplicationExitCall, unless mWantClose is
        ' set; other reasons such as WindowsShutDown or TaskManagerClosing are not cancelled.
        If Not mWantClose And (e.CloseReason = CloseReason.ApplicationExitCall Or e.CloseReason = CloseReason.FormOwnerClosing Or e.CloseReason = CloseReason.None Or e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
            CtxMnuTrayShow_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub FrmPrinc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Background threads are stopped before the tray icon goes away.
        ClsBaseThread.StopAllThreads(True, False, False)
        ' Removed from the tray while the message loop still runs: under Mono, a tray icon left to
        ' the finalizer waits forever for the tray's answer and keeps the process alive.
        NI.Dispose()
    End Sub


    Private Sub RefreshIcon()
        ' NetworkAvailabilityChanged can be raised off the UI thread, so the call is marshalled
        ' through a delegate to this same method.
        If InvokeRequired Then
            Invoke(New EvtNetworkAvailabilityChanged(AddressOf RefreshIcon))
        Else
            Dim newIcon As Icon = Nothing
            ' Two-digit client count used as the icon key, e.g. 3 clients gives "03" and 10 gives
            ' "10"; more than 11 clients give "p".
            Dim newIconId As String = Strings.Right("0" & ClsUdp.Distants.Count, 2)
            If ClsUdp.Distants.Count > 11 Then newIconId = "p"
            ' Pending messages override the count. For example, 3 peers with 1 message while
            ' disconnected gives "Msg" and then "MsgNot".
            If ClsUdp.Messages.Count > 0 Then
                newIconId = "Msg"
            End If
            If Not ClsUdp.IsConnected Then
                newIconId &= "Not"
            End If
            newIcon = mLstIcons.Item(newIconId)

            Icon = newIcon
            NI.Icon = newIcon
            NI.Text = String.Format("{0}, {1} message(s) et {2} clients", IIf(ClsUdp.IsConnected, "Connecté", "Déconnecté"), ClsUdp.Messages.Count, ClsUdp.Distants.Count)

            ' ClsUdp.RefreshState is polled by the timer only while no network is available.
            TRefresh.Enabled = Not NetworkAvailable
        End If
    End Sub


    Private Sub RefreshMsg(Optional pMessage As ClsUdp.ClsMessage = Nothing)
        If pMessage IsNot Nothing Then
            ' A new message becomes the shown one only if nothing is shown or the shown one sits
            ' at index Count-2. For example, with 5 messages after arrival, a view at index 3
            ' jumps to the new one, while a view at index 1 stays put.
            If mActMsg Is Nothing OrElse ClsUdp.Messages.IndexOf(mActMsg) = ClsUdp.Messages.Count - 2 Then
                mActMsg = pMessage
            End If
        End If

        ' With nothing selected, falls back to the last message.
        If mActMsg Is Nothing And ClsUdp.Messages.Count > 0 Then
            mActMsg = ClsUdp.Messages.Item(ClsUdp.Messages.Count - 1)
        End If
        If mActMsg IsNot Nothing And ClsUdp.Messages.Count = 0 Then
            mActMsg = Nothing
        End If
        ' The shown message was removed elsewhere: clear it and recurse once, which then selects
        ' the last message or shows the empty state.
        If mActMsg IsNot Nothing And Not ClsUdp.Messages.Contains(mActMsg) Then
            mActMsg = Nothing
            RefreshMsg()
        Else
            If mActMsg IsNot Nothing Then
                ' LblMsg.Tag holds a format string: {0} is the receive time and {1} the sender.
                LblMsg.Text = String.Format(LblMsg.Tag, mActMsg.Heure.ToString("T"), mActMsg.Distant)
                TxtMessage.Text = mActMsg.Message

                CmdMsgDel.Enabled = True
                ' Next and Previous are enabled only when a neighbour exists, so the click
                ' handlers' clamping is a second guard.
                CmdMsgNext.Enabled = ClsUdp.Messages.IndexOf(mActMsg) < ClsUdp.Messages.Count - 1
                CmdMsgPrevious.Enabled = ClsUdp.Messages.IndexOf(mActMsg) > 0
            Else
                CmdMsgDel.Enabled = False
                CmdMsgNext.Enabled = False
                CmdMsgPrevious.Enabled = False

                LblMsg.Text = "Pas de messages"
                TxtMessage.Text = ""
            End If
            If mActMsg IsNot Nothing Then
                ' GPMsg.Tag takes a 1-based position and a total; the third of five messages gives
                ' 3 and 5.
                GPMsg.Text = String.Format(GPMsg.Tag, ClsUdp.Messages.IndexOf(mActMsg) + 1, ClsUdp.Messages.Count)
            Else
                GPMsg.Text = String.Format(GPMsg.Tag, 0, 0)
            End If
            ' The message count feeds the icon key, so the icon is refreshed after every change.
            RefreshIcon()
        End If
    End Sub


    Private Sub Udp_MessageReceive(ByVal pSender As ClsUdp, ByVal pMessage As ClsUdp.ClsMessage)
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtMessageReceive(AddressOf Udp_MessageReceive), pSender, pMessage)
        Else
            RefreshMsg(pMessage)
            RefreshIcon()
        End If
    End Sub


    Private Sub Udp_ChangeDistant(pDistant As ReadOnlyCollection(Of ClsUdp.ClsDistant))
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtChangeDistant(AddressOf Udp_ChangeDistant), pDistant)
        Else
            ' The list is rebuilt from the snapshot; it is copied to a List so it can be passed as
            ' an array to Items.AddRange.
            LstClient.Items.Clear()
            Dim lst As New List(Of ClsUdp.ClsDistant)
            lst.AddRange(pDistant)
            LstClient.Items.AddRange(lst.ToArray)
            RefreshIcon()
        End If
    End Sub


    Private Sub Udp_Ack(pSender As ClsUdp, pDistant As ClsUdp.ClsDistant)
        ' When the Ack bit of My.Settings.Popups is set, returns before any marshalling and
        ' nothing is shown.
        If (My.Settings.Popups And EPopups.Ack) > 0 Then Exit Sub
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtAck(AddressOf Udp_Ack), pSender, pDistant)
        Else
            ' FrmAck's default instance keeps adding peers across calls, so acknowledgements
            ' accumulate in one window.
            FrmAck.LstAck.Items.Add(pDistant)
            FrmAck.Show(Me)
        End If
    End Sub


    Private Sub Udp_ChangePseudo(pNewPseudo As String, pAncPseudo As String)
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtChangePseudo(AddressOf Udp_ChangePseudo), pNewPseudo, pAncPseudo)
        Else
            TxtActPseudo.Text = pNewPseudo
            RefreshIcon()
        End If
    End Sub


    Private Sub Setting_SettingChanging(sender As Object, e As Configuration.SettingChangingEventArgs)
        If e.SettingName = "ShowLog" Then
            ' SettingChanging fires before the value is stored, so the log panel follows the new
            ' value at once; NewValue is an Object converted implicitly.
            GPLog.Visible = e.NewValue
        End If
    End Sub


#Region "ToolBar"
    Private Sub CmdChangePseudo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdChangePseudo.Click
        Dim p As String = InputBox("Entrez le nouveau pseudonyme.", "Changement de pseudo", ClsUdp.Pseudo)
        ' An empty answer, which is also what Cancel returns, leaves the pseudo unchanged.
        If p.Length > 0 Then ClsUdp.Pseudo = p
    End Sub


    Private Sub CmdOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOption.Click
        Dim opt As New FrmOptions
        opt.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        opt.Dispose()
    End Sub


    Private Sub CmdMsgReply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdMsgReply.Click
        Dim frmMsg As New FrmMessage()
        ' Prefills the recipient with the sender's pseudo of the displayed message; with no
        ' message the field stays empty.
        If mActMsg IsNot Nothing Then frmMsg.TxtPseudo.Text = mActMsg.Distant.Pseudo
        frmMsg.ShowDialog(Me)
        frmMsg.Dispose()
    End Sub

    Private Sub CmdMsgPrevious_Click(sender As System.Object, e As System.EventArgs) Handles CmdMsgPrevious.Click
        ' Max clamps the index at 0; if mActMsg is Nothing, IndexOf gives -1 and the first message
        ' is chosen.
        mActMsg = ClsUdp.Messages.Item(Max(ClsUdp.Messages.IndexOf(mActMsg) - 1, 0))
        RefreshMsg()
    End Sub

    Private Sub CmdMsgDel_Click(sender As System.Object, e As System.EventArgs) Handles CmdMsgDel.Click
        ' A single message empties the list. Otherwise the same position is kept, clamped to the
        ' new end: deleting index 4 of 5 selects index 3, and deleting index 1 of 5 selects the
        ' message that followed it.
        If ClsUdp.Messages.Count = 1 Then
            ClsUdp.Messages.Clear()
            mActMsg = Nothing
        Else
            Dim pos As Integer = ClsUdp.Messages.IndexOf(mActMsg)
            ClsUdp.Messages.RemoveAt(pos)
            mActMsg = ClsUdp.Messages.Item(Min(pos, ClsUdp.Messages.Count - 1))
        End If
        RefreshMsg()
    End Sub

    Private Sub CmdMsgNext_Click(sender As System.Object, e As System.EventArgs) Handles CmdMsgNext.Click
        ' Min clamps the index at the last message.
        mActMsg = ClsUdp.Messages.Item(Min(ClsUdp.Messages.IndexOf(mActMsg) + 1, ClsUdp.Messages.Count - 1))
        RefreshMsg()
    End Sub


    Private Sub TRefresh_Tick(sender As Object, e As System.EventArgs) Handles TRefresh.Tick
        ClsUdp.RefreshState()
    End Sub

    Private Sub FrmPrinc_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If WindowState = Windows.Forms.FormWindowState.Minimized Then
            ' A minimised window leaves the taskbar; the tray icon is then the way back.
            Me.Hide()
        End If
    End Sub

    Private Sub CtxMnuTrayShow_Click(sender As System.Object, e As System.EventArgs) Handles CtxMnuTrayShow.Click
        If WindowState = Windows.Forms.FormWindowState.Minimized Then
            Me.Show()
            WindowState = Windows.Forms.FormWindowState.Normal
            ' Lets pending window messages run so the restore finishes before focus is requested.
            Application.DoEvents()
            Me.Select()
        Else
            WindowState = Windows.Forms.FormWindowState.Minimized
        End If
    End Sub

    Private Sub CtxMnuTrayClose_Click(sender As System.Object, e As System.EventArgs) Handles CtxMnuTrayClose.Click
        If MessageBox.Show("Êtes-vous sûr de vouloir quitter ElveVel ?", "ElveVel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The flag must be set before Close, otherwise FormClosing cancels the close again.
            mWantClose = True
            Me.Close()
        End If
    End Sub

    Private Sub NI_DoubleClick(sender As System.Object, e As System.EventArgs) Handles NI.DoubleClick
        ' Double-clicking the tray icon toggles the window the same way the tray menu item does.
        CtxMnuTrayShow_Click(Nothing, Nothing)
    End Sub


#End Region


End Class
