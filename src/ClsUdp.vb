Imports System.Net
Imports System.Net.Sockets
Imports LanvoZo.NHLog

''' <summary>Une surcouche au thread de réception UDP pour un fonctionnement en objet statique</summary>
Friend NotInheritable Class ClsUdp
    Inherits ClsBaseThread

    ''' <summary>
    ''' Represents one remote peer. It is identified by its pseudo together with the sender endpoint
    ''' (address and port), and it carries the tick count of its last sign of life.
    ''' </summary>
    Friend Class ClsDistant
        Private mIP As IPEndPoint
        Private mPseudo As String
        ''' <summary>
        ''' Holds the Environment.TickCount value from creation or from the last RAZRefresh call.
        ''' Expired measures the peer's silence from this value.
        ''' </summary>
        Private mLastRefresh As Integer

        Public Sub New(pIp As IPEndPoint, pPseudo As String)
            mIP = pIp
            mPseudo = pPseudo
            RAZRefresh()
        End Sub

        ''' <summary>
        ''' Called whenever the peer answers or renames itself, which restarts the countdown that
        ''' Expired checks.
        ''' </summary>
        Public Sub RAZRefresh()
            mLastRefresh = Environment.TickCount
        End Sub

        Public Overrides Function ToString() As String
            ' IP is the endpoint the datagram came from. Only its address is shown, without the
            ' port.
            If My.Settings.ShowClientIP Then Return Pseudo & " (" & IP.Address.ToString & ")"

            Return Pseudo
        End Function

        ''' <summary>
        ''' Returns True while the peer is still within its allowed silence and False once that time
        ''' has run out. On the first False result it also removes itself from the shared peer list
        ''' and raises ChangeDistant.
        ''' </summary>
        Public Function Expired() As Boolean
            ' Elapsed ms modulo 2^32: the tick count wraps after 24.9 days.
            Dim lRes As Boolean = (((CLng(Environment.TickCount) - LastRefresh) And &HFFFFFFFFL) < (My.Settings.NbRefreshBeforeDel * My.Settings.IntervalRefreshList * 1000))
            ' The Contains test means the removal and the event happen only once, even if Expired
            ' is called again on a peer that was already removed.
            If Not lRes AndAlso ClsUdp.msLstDistant.Contains(Me) Then
                NHLog.AddLog("ClsDistant", "Suppression du client : {0}", Me, NHLog.EPrio.Tres_Important)
                ClsUdp.msLstDistant.Remove(Me)
                ClsUdp.UdpRaiseEvent()
            End If

            Return lRes
        End Function

        ''' <summary>
        ''' Both parts must match. The endpoint text includes the port, so the same pseudo arriving
        ''' from another port counts as a different peer.
        ''' </summary>
        Public Overloads Function Equals(pPseudo As String, pIp As IPEndPoint) As Boolean
            Return (mPseudo = pPseudo And mIP.ToString = pIp.ToString)
        End Function

        Public ReadOnly Property IP() As IPEndPoint
            Get
                Return mIP
            End Get
        End Property

        Public Property Pseudo() As String
            Get
                Return mPseudo
            End Get
            Set(ByVal value As String)
                mPseudo = value
            End Set
        End Property

        Public ReadOnly Property LastRefresh() As Integer
            Get
                Return mLastRefresh
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One received message, with its sender and the local time it was wrapped, which is when the
    ''' receive thread accepted it.
    ''' </summary>
    Friend Class ClsMessage
        Private mDistant As ClsDistant
        Private mMessage As String

        Private mHeure As Date

        Public Sub New(pMessage As String, pSender As ClsDistant)
            mDistant = pSender
            mMessage = pMessage

            mHeure = Now
        End Sub

        Public ReadOnly Property Distant() As ClsDistant
            Get
                Return mDistant
            End Get
        End Property

        Public ReadOnly Property Message() As String
            Get
                Return mMessage
            End Get
        End Property

        Public ReadOnly Property Heure() As Date
            Get
                Return mHeure
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The single current receiver. The UDP getter replaces it whenever it is missing or has
    ''' stopped running.
    ''' </summary>
    Private Shared msObject As ClsUdp = Nothing
    ''' <summary>
    ''' Filled by ClsUdp_MessageReceive with one entry per accepted message. This class never
    ''' empties it.
    ''' </summary>
    Private Shared msLstMessage As New List(Of ClsMessage)
    ''' <summary>
    ''' Known peers, shared across instances so the list survives when the receiver is recreated. It
    ''' is written by the receive thread, by Expired and by RefreshState.
    ''' </summary>
    Private Shared msLstDistant As New List(Of ClsDistant)
    ''' <summary>
    ''' The own pseudo. It is loaded by the shared constructor and changed only through the Pseudo
    ''' setter.
    ''' </summary>
    Private Shared msPseudo As String = ""

    ''' <summary>
    ''' Set when ProSubThread binds and reset to Nothing by CloseConnect. Every Send is skipped
    ''' while it is Nothing.
    ''' </summary>
    Private mUdp As UdpClient = Nothing

#Region "Déclaration des events"
    Public Delegate Sub EvtAck(pSender As ClsUdp, pDistant As ClsDistant)
    Public Delegate Sub EvtChangeDistant(pDistant As System.Collections.ObjectModel.ReadOnlyCollection(Of ClsDistant))
    Public Delegate Sub EvtChangePseudo(pNewPseudo As String, pAncPseudo As String)
    Public Delegate Sub EvtMessageReceive(pSender As ClsUdp, pMessage As ClsMessage)

    ''' <summary>
    ''' The events are Shared, so subscribers stay attached when msObject is replaced by a new
    ''' instance.
    ''' </summary>
    Public Shared Event MessageReceive As EvtMessageReceive
    Public Shared Event ChangeDistant As EvtChangeDistant
    Public Shared Event Ack As EvtAck
    Public Shared Event ChangePseudo As EvtChangePseudo
#End Region

#Region "Propriétés statique"
    ''' <summary>
    ''' Returns Nothing when the network is unavailable. Otherwise it returns the current instance,
    ''' first creating a new one if there is none or the current one no longer runs, so simply
    ''' reading this property can start a fresh receiver.
    ''' </summary>
    Private Shared ReadOnly Property UDP() As ClsUdp
        Get
            If msObject Is Nothing Then
                If Not NetworkAvailable Then Return Nothing

                msObject = New ClsUdp
                Return msObject
            ElseIf Not msObject.IsRun Then
                msObject = Nothing
                If Not NetworkAvailable Then Return Nothing

                msObject = New ClsUdp
                Return msObject
            End If

            Return msObject
        End Get
    End Property
    ''' <summary>Les Distant connecté</summary>
    Public Shared ReadOnly Property Distants() As System.Collections.ObjectModel.ReadOnlyCollection(Of ClsDistant)
        Get
            ' AsReadOnly wraps the live list instead of copying it. The collection handed to
            ' ChangeDistant handlers therefore reflects later additions and removals.
            Return msLstDistant.AsReadOnly
        End Get
    End Property
    ''' <summary>Savoir si le logiciel est connecté au réseau</summary>
    Public Shared ReadOnly Property IsConnected() As Boolean
        Get
            ' Reading UDP here may create a receiver. The result stays False until that receiver's
            ' thread has bound mUdp, and becomes False again after CloseConnect.
            Return (NetworkAvailable AndAlso UDP IsNot Nothing AndAlso UDP.mUdp IsNot Nothing)
        End Get
    End Property
    ''' <summary>La liste des messages reçus</summary>
    Public Shared ReadOnly Property Messages() As List(Of ClsMessage)
        Get
            ' Returns the list itself, so callers see the same messages and can change them.
            Return msLstMessage
        End Get
    End Property
    ''' <summary>Le pseudo d'envoie des messages</summary>
    Public Shared Property Pseudo() As String
        Get
            Return msPseudo
        End Get
        Set(ByVal value As String)
            ' An unchanged or empty value is ignored, so no settings write, log entry or
            ' ChangePseudo broadcast happens.
            If value = msPseudo Or value.Length = 0 Then Exit Property

            Dim lAncPseudo As String = msPseudo
            My.Settings.Pseudo = value
            msPseudo = value

            NHLog.AddLog("UDP", "Changement de pseudo : {0} -> {1}", lAncPseudo, value, NHLog.EPrio.Tres_Important)
            Try
                ' ChangePseudo is also handled by ClsUdp_ChangePseudo, which broadcasts the old
                ' and new pseudo so peers rename their existing entry instead of adding a new one.
                RaiseEvent ChangePseudo(msPseudo, lAncPseudo)
            Catch ex As Exception
                NHLog.AddLog("ClsUdp.set_Pseudo", "Exception lors de l'event : {0}", ex, NHLog.EPrio.Erreur)
            End Try
        End Set
    End Property

#End Region

#Region "Méthode/Fonction statique"
    ''' <summary>Envoie un message</summary>
    ''' <param name="pMsg">Le message à envoyer</param>
    ''' <param name="pDest">La liste des destinataire (séparé par des ; et * pour joker. vide pour tout le monde)</param>
    ''' <param name="pAck">Faut-il attendre une confirmation ?</param>
    Public Shared Sub SendMessage(pMsg As String, pDest As String, Optional pAck As Boolean = False)
        ' Does nothing when no network is available, because UDP then returns Nothing. The message
        ' is sent under the current shared pseudo.
        UDP?.SendMessage(msPseudo, pMsg, pDest, pAck)
    End Sub
    ''' <summary>Met à jour le statu de tout les connecté</summary>
    Public Shared Sub RefreshState()
        Try
            With UDP
                ' Walks backwards because Expired may remove the current entry from msLstDistant,
                ' which would shift the later indexes in a forward loop.
                For lIndex As Integer = .msLstDistant.Count - 1 To 0 Step -1
                    ' The return value is ignored; only the removal side effect matters here.
                    .msLstDistant(lIndex).Expired()
                Next
            End With
        Catch ex As Exception
            NHLog.AddLog("ClsUdp.RefreshState", "Exception non gérée : {0}", ex, NHLog.EPrio.Erreur)
        End Try
    End Sub
    ''' <summary>Redémarre l'interface réseau</summary>
    Public Shared Sub RestartNetwork()
        NHLog.AddLog("ClsUdp", "Redémarrage de l'interface réseau", NHLog.EPrio.Tres_Important)
        ' Skipped when UDP returns Nothing. Otherwise the running receiver is told to stop, and a
        ' later read of UDP that finds it no longer running builds a new one.
        UDP?.StopThread(True, False)
        With UDP

        End With
    End Sub

    ''' <summary>
    ''' Handles NetworkAvailabilityChanged. It starts a receiver when the network appears and none
    ''' exists, and stops the current one when the network disappears, leaving msObject set for the
    ''' UDP getter to replace later.
    ''' </summary>
    Private Shared Sub GestEvtNetwork()
        If NetworkAvailable And msObject Is Nothing Then
            msObject = New ClsUdp
        ElseIf Not NetworkAvailable And Not msObject Is Nothing Then
            msObject.StopThread(False, False)
        End If
    End Sub

    ''' <summary>
    ''' A shared handler of the shared MessageReceive event, so every message raised by any instance
    ''' is stored.
    ''' </summary>
    Private Shared Sub ClsUdp_MessageReceive(pSender As ClsUdp, pMessage As ClsMessage) Handles Me.MessageReceive
        msLstMessage.Add(pMessage)
    End Sub

    ''' <summary>
    ''' Returns its argument so the receive loop can add a peer and log it in a single expression.
    ''' </summary>
    Private Shared Function Add(pDistant As ClsDistant) As ClsDistant
        msLstDistant.Add(pDistant)
        Return pDistant
    End Function
#End Region

#Region "Constructeur"
    ''' <summary>
    ''' Runs once before the class is first used. It hooks the network event, starts a receiver if
    ''' the network is up, and then loads the pseudo.
    ''' </summary>
    Shared Sub New()
        AddHandler NetworkAvailabilityChanged, AddressOf GestEvtNetwork

        If NetworkAvailable Then msObject = New ClsUdp

        msPseudo = My.Settings.Pseudo
        If msPseudo = "" Then
            My.Settings.Pseudo = My.User.Name.Replace("\"c, "."c)
            msPseudo = My.Settings.Pseudo
        End If
    End Sub

    Public Sub New()
        MyBase.New("Réception UDP")
    End Sub
#End Region

#Region "Méthode privée"

    ''' <summary>
    ''' Builds a type-3 datagram and broadcasts it. The datagram holds the type byte, then the
    ''' sender pseudo, the destination list and the text, each encoded by GetByteArray, in the same
    ''' order the type-3 branch of ProSubThread reads them.
    ''' </summary>
    Public Sub SendMessage(pPseudo As String, pMsg As String, pDest As String, pAck As Boolean)
        Dim lSend As New List(Of Byte)
        lSend.Add(3)    ' Message
        lSend.AddRange(GetByteArray(pPseudo))
        lSend.AddRange(GetByteArray(pDest))
        lSend.AddRange(GetByteArray(pMsg))
        ' Any byte left after the three strings makes the receiver send a type-4 acknowledgement,
        ' so this trailing 0 is added only when an acknowledgement is wanted.
        If pAck Then lSend.Add(0)

        Send(lSend)
    End Sub

    ''' <summary>
    ''' Each UdpRaiseEvent overload catches and logs exceptions thrown by subscribers, so a failing
    ''' handler cannot end the receive loop or interrupt Expired.
    ''' </summary>
    Private Shared Sub UdpRaiseEvent()
        Try
            RaiseEvent ChangeDistant(Distants)
        Catch ex As Exception
            NHLog.AddLog("ClsUpd.Event", "Exception dans ChangeDistant : {0}", ex.ToString, NHLog.EPrio.Erreur)
        End Try
    End Sub
    Private Sub UdpRaiseEvent(pMsg As ClsMessage)
        Try
            RaiseEvent MessageReceive(Me, pMsg)
        Catch ex As Exception
            NHLog.AddLog("ClsUdp.Event", "Exception dans MessageReceive : {0}", ex.ToString, NHLog.EPrio.Erreur)
        End Try
    End Sub
    Private Sub UdpRaiseEvent(pDistant As ClsDistant)
        Try
            RaiseEvent Ack(Me, pDistant)
        Catch ex As Exception
            NHLog.AddLog("ClsUdp.Event", "Exception dans Ack : {0}", ex.ToString, NHLog.EPrio.Erreur)
        End Try
    End Sub
    ''' <summary>Appeler quand une personne change de pseudo ou se connecte de nouveau pour qu'il voit le message envoyé</summary>
    Private Sub ClsUdp_ChangePseudo(pNewPseudo As String, pAncPseudo As String) Handles Me.ChangePseudo
        ' Runs on a receiver for each pseudo change. The old pseudo comes first so that receivers
        ' can find the entry by old pseudo and sender endpoint and rename it.
        Dim lSend As New List(Of Byte)
        lSend.Add(2)
        lSend.AddRange(GetByteArray(pAncPseudo))
        lSend.AddRange(GetByteArray(pNewPseudo))
        Send(lSend)
    End Sub

    ''' <summary>
    ''' Searches the list one entry at a time by pseudo and endpoint. Returns Nothing when no known
    ''' peer matches both.
    ''' </summary>
    Private Function GetDistant(pPseudo As String, pIp As IPEndPoint) As ClsDistant
        For Each lDistant In Distants
            If lDistant.Equals(pPseudo, pIp) Then Return lDistant
        Next

        Return Nothing
    End Function

    ''' <summary>Envoie un message "global"</summary>
    Private Sub Send(pData As List(Of Byte))
        ' Sends to IPListen on PortListen. When IPListen is a multicast group, this reaches every
        ' member that joined the group.
        Send(pData, New IPEndPoint(IPAddress.Parse(My.Settings.IPListen), My.Settings.PortListen))
    End Sub

    ''' <summary>Envoie un message</summary>
    Private Sub Send(pData As List(Of Byte), pDest As IPEndPoint)
        ' Data is dropped silently before ProSubThread has bound the socket, and after
        ' CloseConnect.
        If mUdp Is Nothing Then Exit Sub

        Try
            ' Send failures are logged and swallowed, so callers never see them.
            mUdp.Send(pData.ToArray, pData.Count, pDest)
        Catch ex As Exception
            NHLog.AddLog("SendData", "Exception lors de l'envoie : {0}", ex, NHLog.EPrio.Erreur)
        End Try
    End Sub

    '''<summary>Le Thread de reception UDP.</summary>
    '''<remarks>Il appel automatiquement #UdpRaiseEvent de façon synchrone quand un nouveau client apparait</remarks>
    '''<exception cref="SocketException">Si le port est déjà utilisé par une autre application ou si l'interface réseau est mal paramétré</exception>
    Protected Overrides Sub ProSubThread()
        If Not mCanRun Then Exit Sub

        Dim lBuffer As New List(Of Byte)
        Dim lHeureRefresh As Integer

        mUdp = New UdpClient
        ' ExclusiveAddressUse has to be set before Bind. The socket listens on every local address
        ' at PortListen.
        mUdp.ExclusiveAddressUse = False
        mUdp.Client.Bind(New IPEndPoint(IPAddress.Any, My.Settings.PortListen))

        If CInt(My.Settings.IPListen.Split("."c)(0)) >= 224 And CInt(My.Settings.IPListen.Split("."c)(0)) <= 239 Then
            mUdp.JoinMulticastGroup(IPAddress.Parse(My.Settings.IPListen), My.Settings.IPTTL)
            mUdp.EnableBroadcast = False
        End If

        ' on lance une demande de connexion
        lBuffer.Add(2)
        lBuffer.Add(0)
        lBuffer.AddRange(GetByteArray(Pseudo))
        ' Announces the own pseudo to everyone as a type-2 status packet, with a 0 in front in the
        ' old-pseudo position.
        Send(lBuffer)

        ' On ajoute de façon locale car un client est automatique connecté     
        lBuffer.Clear()
        lBuffer.Add(0)
        lBuffer.AddRange(GetByteArray("*"))
        ' Every receiver's type-0 handler matches "*" and answers this endpoint with a type-1
        ' packet. Those replies fill msLstDistant through the type-1 branch.
        Send(lBuffer)   ' Demande a toute les personnes connecté de renvoyé leurs pseudo

        ' Starting from 0 makes the first idle pass compare against the raw tick count, which
        ' usually already exceeds the interval, so the first periodic query is sent almost at
        ' once.
        lHeureRefresh = 0
        Do
            ' Polling Available and sleeping 100 ms keeps the loop from blocking in Receive, so
            ' mCanRun is checked regularly.
            If mUdp.Available > 0 Then
                ' Le client 
                lBuffer.Clear()
                Dim lRemoteIP As New IPEndPoint(IPAddress.Any, 7000)
                ' Receive overwrites lRemoteIP with the sender's endpoint, so the initial address
                ' and port are never used.
                lBuffer.AddRange(mUdp.Receive(lRemoteIP))
                If lBuffer.Count = 0 Then Continue Do

                ' Only ArgumentException is caught here and logged as an invalid datagram. Any
                ' other exception leaves ProSubThread.
                Try
                Select Case lBuffer(0)

#Region "Demande de connexion"
                    ' 0 : client vérifie si pseudo unique 
                    '                               4 bytes                                   0        4                   8
                    '   Envoie            : | Message (0) | Taille Pseudo | Pseudo | Id (0)    | ip dest | taille pseudo | Pseudo   |
                    Case 0
                        lBuffer.RemoveAt(0)
                        Dim lPseudoDemand As String = GetString(lBuffer)
                        ' The received pseudo is used as the Like pattern, so "*" matches every
                        ' pseudo and "Al*" matches "Alice". Only matching receivers reply, and
                        ' they reply directly to the asker.
                        If Pseudo Like lPseudoDemand Then
                            ' dans ce cas, il faut répondre que l'on utilise le même pseudo
                            lBuffer.Clear()
                            lBuffer.Add(1)
                            lBuffer.AddRange(GetByteArray(Pseudo))
                            lBuffer.Add(0)
                            Send(lBuffer, lRemoteIP)
                        End If

                        '   Lors de plusieurs connexions à la suite d'un autre serveur, il peut y avoir quelques soucis de pseudos qui s'arrangent tout seul
#End Region

#Region "Confirmation pseudo = pseudo"
                    Case 1
                        lBuffer.RemoveAt(0)
                        Dim lPseudoDemand As String = GetString(lBuffer)
                        ' An empty pseudo is ignored rather than creating a nameless peer.
                        If lPseudoDemand = "" Then Exit Select

                        ' A known peer only has its timer reset. An unknown peer is added and
                        ' ChangeDistant is raised.
                        Dim lDistant As ClsDistant = GetDistant(lPseudoDemand, lRemoteIP)
                        If lDistant IsNot Nothing Then
                            lDistant.RAZRefresh()
                        Else
                            NHLog.AddLog("ReceptUdp", "Ajout d'un client : {0}", Add(New ClsDistant(lRemoteIP, lPseudoDemand)), NHLog.EPrio.Important)
                            UdpRaiseEvent()
                        End If
#End Region

#Region "Mise à jour status"
                    ' On actualise des status
                    '                   4 bytes                        0        4               8           ...
                    ' Format :   | Type (2) | taille ancien pseudo | pseudo  | taille nouveau pseudo | pseudo  |
                    ' Cas 1 : | Type (2) | taille ancien pseudo= 0 | taille nouveau pseudo= 0 |               |
                    '           Erreur
                    ' Cas 2 : | Type (2) | taille ancien pseudo | Pseudo         |  taille nouveau pseudo= 0 |
                    '           Le client s'est déconnecté => suppresion de la liste
                    ' Cas 3 : | Type (2) | taille ancien pseudo= 0  |  taille nouveau pseudo | nouveau pseudo |
                    '           Nouvelle connexion (si elle n'existe pas déjà)
                    ' Cas 4 : | Type (2) | taille ancien pseudo | Pseudo     | taille nouveau pseudo | nouveau pseudo | 
                    '           changement de pseudo
                    '           Changement du status (p=>dispo)
                    ' On envoie :
                    '   Nouveau pseudo
#End Region

#Region "Mise à jour status"
                    Case 2
                        Dim lAncPseudo As String = ""
                        Dim lNewPseudo As String = ""
                        lBuffer.RemoveAt(0)
                        lAncPseudo = GetString(lBuffer)
                        lNewPseudo = GetString(lBuffer)

                        ' With only the old pseudo, the peer at that endpoint is removed. With
                        ' only the new pseudo, it is added unless already known. Otherwise the
                        ' entry found by the old pseudo is refreshed and renamed.
                        If lNewPseudo = "" And lAncPseudo <> "" Then
                            Dim lDistant As ClsDistant = GetDistant(lAncPseudo, lRemoteIP)
                            If lDistant IsNot Nothing Then msLstDistant.Remove(lDistant)
                        ElseIf lNewPseudo <> "" And lAncPseudo = "" Then
                            If GetDistant(lNewPseudo, lRemoteIP) Is Nothing Then NHLog.AddLog("ReceptUdp", "Ajout d'un client : {0}", Add(New ClsDistant(lRemoteIP, lNewPseudo)), NHLog.EPrio.Important)
                        Else
                            Dim lDistant As ClsDistant = GetDistant(lAncPseudo, lRemoteIP)
                            If lDistant IsNot Nothing Then
                                lDistant.RAZRefresh()
                                lDistant.Pseudo = lNewPseudo
                                NHLog.AddLog("ReceptUdp", "Changement d'un client : " & lAncPseudo & " -> " & lNewPseudo, NHLog.EPrio.Important)
                            End If
                        End If

                        ' ChangeDistant is raised after every type-2 packet, even when nothing in
                        ' the list changed.
                        UdpRaiseEvent()
#End Region

#Region "Reception d'un message"
                    '   0        4                       8             8 + TC           8 + TC + TD
                    '   Message (3) | Taille émetteur | émetteur | taille destination | destinations | Message
                    Case 3
                        Dim lEmetteur As String = ""
                        Dim lDestination As String = ""
                        Dim lMsg As String = ""
                        Dim lAck As Boolean = False
                        Dim lDistEmetteur As ClsDistant
                        lBuffer.RemoveAt(0)
                        lEmetteur = GetString(lBuffer)
                        lDestination = GetString(lBuffer)
                        lMsg = GetString(lBuffer)

                        ' A byte left over after the three strings is the ack flag that
                        ' SendMessage appends when pAck is set.
                        If lBuffer.Count > 0 Then lAck = True

                        lDistEmetteur = GetDistant(lEmetteur, lRemoteIP)
                        ' An unknown sender gets a temporary ClsDistant for this message only. It
                        ' is not added to msLstDistant.
                        If lDistEmetteur Is Nothing Then lDistEmetteur = New ClsDistant(lRemoteIP, lEmetteur)

                        ' lDestination is reused as a flag. It is set to the own pseudo when the
                        ' message is meant for this receiver, and the test below drops every other
                        ' message.
                        If lDestination = "" Then
                            ' personne
                            lDestination = Pseudo
                        Else
                            ' liste de pseudo
                            For Each lDist In lDestination.Split(";"c)
                                ' An entry matches if it equals the own pseudo ignoring case, or
                                ' if the lower-case pseudo fits it as a Like pattern. With own
                                ' pseudo Alice, "bob;al*" matches through "al*".
                                If lDist.ToLower = msPseudo.ToLower OrElse msPseudo.ToLower Like lDist.ToLower Then lDestination = Pseudo
                            Next
                        End If

                        ' Continue Do skips the event and the ack and goes straight back to the
                        ' next datagram.
                        If lDestination <> Pseudo Then Continue Do

                        UdpRaiseEvent(New ClsMessage(lMsg, lDistEmetteur))
                        If lAck Then
                            ' on envoie l'ack
                            lBuffer.Clear()
                            lBuffer.Add(4)
                            lBuffer.AddRange(GetByteArray(Pseudo))
                            ' The ack is sent only to the emitter's endpoint. The emitter's type-4
                            ' branch then raises Ack.
                            lBuffer.AddRange(GetByteArray(lDistEmetteur.Pseudo))

                            Send(lBuffer, lDistEmetteur.IP)
                        End If
#End Region

#Region "Confirmation message"
                    ' Message confirmé
                    '                    4 bytes                        0        4               4 + T1 
                    'Format :   | type 4  | Pseudo Envoyeur (T1) | pseudo Destinataire (T2) |
                    Case 4
                        Dim lExp As String = ""
                        Dim lDest As String = ""
                        lBuffer.RemoveAt(0)
                        lExp = GetString(lBuffer)
                        lDest = GetString(lBuffer)

                        ' An acknowledgement from an unknown endpoint also registers that peer,
                        ' just as a type-1 reply would.
                        Dim lDist As ClsDistant = GetDistant(lExp, lRemoteIP)
                        If lDist Is Nothing Then
                            lDist = New ClsDistant(lRemoteIP, lExp)
                            NHLog.AddLog("ReceptUdp", "Ajout d'un client : {0}", Add(lDist), NHLog.EPrio.Important)
                            UdpRaiseEvent()
                        End If

                        NHLog.AddLog("ReceptUdp", "Ack d'un client : " & lDist.ToString, NHLog.EPrio.Important)
                        UdpRaiseEvent(lDist)
#End Region
                End Select
                Catch ex As ArgumentException
                    NHLog.AddLog("ReceptUdp", "Datagramme invalide de {0} : {1}", lRemoteIP.ToString, ex.Message, NHLog.EPrio.Erreur)
                End Try
            Else
                ' Sleeping only when no datagram is waiting lets bursts of datagrams be drained
                ' without delay.
                Threading.Thread.Sleep(100)
                ' Elapsed ms modulo 2^32: the tick count wraps after 24.9 days.
                If ((CLng(Environment.TickCount) - lHeureRefresh) And &HFFFFFFFFL) > (My.Settings.IntervalRefreshList * 1000) Then
                    lBuffer.Clear()
                    lBuffer.Add(0)                      ' Question
                    lBuffer.AddRange(GetByteArray("*"))  ' a tout le monde
                    ' The type-0 handler reads only the pattern, so it ignores this trailing byte.
                    lBuffer.Add(0)                      ' Pas de réponse demandé
                    Send(lBuffer)      ' Demande a tout le monde si il y a de nouvelle connexion

                    ' Each interval both asks for new peers and drops the ones that have been
                    ' silent longer than NbRefreshBeforeDel intervals.
                    RefreshState()

                    lHeureRefresh = Environment.TickCount
                End If
            End If

            If Not mCanRun Then Exit Do
        Loop

        ' Reached when mCanRun turns False. It announces the departure and releases the socket.
        CloseConnect()
    End Sub

    ''' <summary>
    ''' Classifies a receive-thread exception: a ThreadAbortException is only logged, socket errors
    ''' are logged and may show a dialog, and any other exception ends the application. The socket
    ''' is closed in every case, and the function returns lNotSleep.
    ''' </summary>
    Protected Overrides Function ProErrThread(pEx As Exception) As Boolean
        Dim lQuit As Boolean = False
        Dim lNotSleep As Boolean = False

        If TypeOf pEx Is Threading.ThreadAbortException Then
            NHLog.AddLog("Thread UDP", "thread avorté", NHLog.EPrio.Erreur)
        ElseIf TypeOf pEx Is SocketException Then
            ' NativeErrorCode is compared with SocketError values, which carry the same Windows
            ' socket error numbers.
            Select Case CType(pEx, SocketException).NativeErrorCode
                Case SocketError.HostUnreachable
                    lNotSleep = True
                    NHLog.AddLog("Thread UDP", "Non connecté à un réseau physique", NHLog.EPrio.Erreur)
                Case SocketError.AddressAlreadyInUse
                    NHLog.AddLog("Thread UDP", "Interface réseau déjà utilisée", NHLog.EPrio.Erreur)
                    ' The user decides: Yes exits the application, and No keeps it running.
                    If MessageBox.Show("Le port est déjà utilisé par une autre application, voulez-vous arrêter l'application ?", "Erreur UDP", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
                        lQuit = True
                    Else
                        lNotSleep = True
                    End If
                Case Else
                    NHLog.AddLog("Thread UDP", "Exception réseau non gérée (numéro {0} ({1}) : {2}", CStr(CType(pEx, SocketException).NativeErrorCode), CStr(CType(pEx, SocketException).SocketErrorCode), pEx.ToString, NHLog.EPrio.Erreur)
                    MessageBox.Show("Exception non gérée dans le thread de réception UDP : " & pEx.ToString & vbNewLine & "n°" & CType(pEx, SocketException).NativeErrorCode & " {" & CType(pEx, SocketException).SocketErrorCode & "}", "Erreur UDP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    lNotSleep = True
            End Select
        Else
            NHLog.AddLog("Thread UDP", "Exception non gérée : " & pEx.ToString, NHLog.EPrio.Erreur)
            MessageBox.Show("Exception non gérée dans le thread de réception UDP : " & pEx.Message, "Erreur UDP", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            lQuit = True
        End If

        ' Runs before any exit so that peers still get the leave packet while the socket is open.
        CloseConnect()

        If lQuit Then
            Application.Exit()
            Return False
        End If

        Return lNotSleep
    End Function

    ''' <summary>
    ''' Drops expired peers, then broadcasts the own pseudo as the old pseudo followed by a 0, and
    ''' finally closes the socket. A second call finds mUdp Nothing and sends nothing.
    ''' </summary>
    Private Sub CloseConnect()
        Try
            RefreshState()
            If mUdp IsNot Nothing Then
                Dim lSend As New List(Of Byte)
                lSend.Add(2)
                lSend.AddRange(GetByteArray(Pseudo))
                lSend.Add(0)
                Send(lSend)
            End If
        Catch ex As Exception
            NHLog.AddLog("Thread UDP.Finally", "Exception non gérée : " & ex.ToString, NHLog.EPrio.Erreur)
        Finally
            ' Closing in Finally and resetting mUdp makes later Send calls no-ops and IsConnected
            ' False, even if the broadcast failed.
            If mUdp IsNot Nothing Then
                mUdp.Close()
                mUdp = Nothing
            End If
        End Try
    End Sub

#End Region
End Class
