' Plays notification sounds for network and peer events, choosing per event between a
' user-configured wave file and a built-in resource. The first PlaySound call finds the player
' dictionary empty and runs Init, which builds one player per event and only then subscribes to
' the UDP, network and settings events, so none of the handlers below run before that first call.
' Each handler funnels into PlaySound, which checks the event against the enabled-sounds mask.
' Setting changes replace the affected player in place, so later plays use the new file without a
' restart.
Imports System.Media
Imports System.Collections.ObjectModel
Imports sObtaTo = LanvoZo.ObtaTo.ObtaTo

Module MdlSound
    ' Son joué sur actions
    Dim mSound As ESound
    ''' <summary>
    ''' One player per event; an empty dictionary is what tells PlaySound that Init has not run yet.
    ''' </summary>
    Dim mLstSnd As New Dictionary(Of ESound, SoundPlayer)
    ''' <summary>
    ''' Snapshot of the distant list from the previous ChangeDistant event, used to tell arrivals
    ''' from departures.
    ''' </summary>
    Dim mLst As New List(Of ClsUdp.ClsDistant)

    Private Sub Init()
        ' Creates sound objects
        Dim ss As SoundPlayer = Nothing

        ' A non-zero Length counts as True, so any non-empty path, even one of blanks, is tried as
        ' a file.
        If My.Settings.SoundAck.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundAck)
                ' Load reads the file now, so a missing or invalid file throws here and falls back
                ' to the embedded sound instead of failing at the first play.
                ss.Load()
            Catch ex As Exception
                ss = New SoundPlayer(My.Resources.SoundAck)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.Ack, My.Settings.SoundAck, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundAck)
        End If
        mLstSnd(ESound.Ack) = ss

        If My.Settings.SoundAddClnt.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundAddClnt)
                ss.Load()
            Catch ex As Exception
                ss = New SoundPlayer(My.Resources.SoundAddClnt)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.AddClient, My.Settings.SoundAddClnt, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundAddClnt)
        End If
        mLstSnd(ESound.AddClient) = ss

        If My.Settings.SoundRmvClnt.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundRmvClnt)
                ss.Load()
            Catch ex As Exception
                ss = New SoundPlayer(My.Resources.SoundRmvClnt)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.RmvClient, My.Settings.SoundRmvClnt, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundRmvClnt)
        End If
        mLstSnd(ESound.RmvClient) = ss

        If My.Settings.SoundMsg.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundMsg)
                ss.Load()
            Catch ex As Exception
                ss = New SoundPlayer(My.Resources.SoundMessage)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.Message, My.Settings.SoundMsg, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundMessage)
        End If
        mLstSnd(ESound.Message) = ss

        If My.Settings.SoundDeconnect.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundDeconnect)
                ss.Load()
            Catch ex As Exception
                ss = New SoundPlayer(My.Resources.SoundDeconnect)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.Deconnect, My.Settings.SoundDeconnect, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundDeconnect)
        End If
        mLstSnd(ESound.Deconnect) = ss

        If My.Settings.SoundReconnect.Length Then
            Try
                ss = New SoundPlayer(My.Settings.SoundReconnect)
                ss.Load()
            Catch ex As Exception
                ' The Reconnect setting feeds the Connect player, so the failure is logged under
                ' Connect.
                ss = New SoundPlayer(My.Resources.SoundConnect)
                sObtaTo.AddLog("MdlSound.init", "Exception LoadSound {0} ""{1}"" : {2}", ESound.Connect, My.Settings.SoundReconnect, ex, sObtaTo.EPrio.Exception)
            End Try
        Else
            ss = New SoundPlayer(My.Resources.SoundConnect)
        End If
        mLstSnd(ESound.Connect) = ss

        ' Hanles option changes
        AddHandler My.Settings.SettingChanging, AddressOf Setting_SettingChanging

        ' Handles events
        AddHandler ClsUdp.Ack, AddressOf Udp_Ack
        AddHandler ClsUdp.ChangeDistant, AddressOf Udp_ChangeDistant
        AddHandler ClsUdp.MessageReceive, AddressOf Udp_MessageReceive
        AddHandler NetworkAvailabilityChanged, AddressOf Application_Network

        ' Option
        mSound = CType(My.Settings.Sons, ESound)
    End Sub

    Friend Sub PlaySound(ByVal pType As ESound)
        ' Init runs again only while the dictionary is empty, so later calls go straight to
        ' playing.
        If mLstSnd.Count = 0 Then Init()
        Try
            ' A flag test: the event plays only if it shares a bit with mSound, so clearing that
            ' bit in the Sons setting mutes the event.
            If (mSound And pType) Then
                mLstSnd(pType).Play()
            End If
        Catch ex As Exception
            ' Init loads the user's files. A player built from a path set later does not open the
            ' file until Play, so a bad user file fails here and that event stays silent.
            sObtaTo.AddLog("Sons", "Le son {0} n'a pas pu être chargé : {1}", pType, ex, sObtaTo.EPrio.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Event Setting Change
    ''' </summary>
    Private Sub Setting_SettingChanging(ByVal sender As Object, ByVal e As System.Configuration.SettingChangingEventArgs)
        ' Check if event concerns this class
        Dim sSnd As ESound = ESound.Aucun
        ' The event's own built-in sound, as in Init, for an empty or unusable path.
        Dim sDef As IO.Stream = Nothing
        ' This runs before the new value is stored; any setting not named here leaves sSnd at
        ' Aucun and changes nothing.
        Select Case e.SettingName
            Case "Sons"
                ' Sons updates only the mask; no player is rebuilt.
                mSound = CType(e.NewValue, ESound)

            Case "SoundAck"
                sSnd = ESound.Ack
                sDef = My.Resources.SoundAck

            Case "SoundMsg"
                sSnd = ESound.Message
                sDef = My.Resources.SoundMessage

            Case "SoundAddClnt"
                sSnd = ESound.AddClient
                sDef = My.Resources.SoundAddClnt

            Case "SoundRmvClnt"
                sSnd = ESound.RmvClient
                sDef = My.Resources.SoundRmvClnt

            Case "SoundDeconnect"
                sSnd = ESound.Deconnect
                sDef = My.Resources.SoundDeconnect

            Case "SoundReconnect"
                sSnd = ESound.Connect
                sDef = My.Resources.SoundConnect

        End Select
        If sSnd <> ESound.Aucun Then
            ' The old player is released before its replacement is built; the entry exists because
            ' this handler is only hooked by Init after every player is in place.
            mLstSnd(sSnd).Dispose()
            ' Blank or whitespace paths revert to the built-in sound; unlike Init, a new path is
            ' not loaded here, so the file is first read at the next play.
            If e.NewValue.ToString.Trim.Length = 0 Then
                mLstSnd(sSnd) = New SoundPlayer(sDef)
            Else
                Try
                    mLstSnd(sSnd) = New SoundPlayer(e.NewValue.ToString)
                Catch ex As Exception
                    mLstSnd(sSnd) = New SoundPlayer(sDef)
                    sObtaTo.AddLog("Chngt sons", "{0} Ex non gérée fichier ""{1}"" : {2}", sSnd, e.NewValue, ex, sObtaTo.EPrio.Bug)
                    ' Cancelling keeps the old path in the stored setting, while the player
                    ' already holds the built-in sound.
                    e.Cancel = True
                End Try
            End If
        End If

    End Sub

    Private Sub Udp_MessageReceive(ByVal pSender As ClsUdp, ByVal pMessage As ClsUdp.ClsMessage)
        PlaySound(ESound.Message)
    End Sub

    Private Sub Udp_ChangeDistant(ByVal pDistant As ReadOnlyCollection(Of ClsUdp.ClsDistant))
        Dim lstAdd As New List(Of ClsUdp.ClsDistant)
        Dim lstRmv As New List(Of ClsUdp.ClsDistant)
        ' Copies into utility list
        lstAdd.AddRange(pDistant)
        ' The previous snapshot becomes the removal candidates and the new list replaces it at
        ' once, so the next event is compared against this one.
        lstRmv.AddRange(mLst)
        mLst.Clear()
        mLst.AddRange(pDistant)

        ' Removes common elements
        For i As Integer = lstAdd.Count - 1 To 0 Step -1
            ' Walks backwards so RemoveAt does not shift items not yet visited. Each match removes
            ' one occurrence from both lists, pairing duplicates one for one. Example: old {A,B},
            ' new {B,C}: B is dropped from both, leaving C to add and A to remove.
            If lstRmv.Contains(lstAdd(i)) Then
                lstRmv.Remove(lstAdd(i))
                lstAdd.RemoveAt(i)
            End If
        Next

        ' One sound per arrival and per departure; on the first event after Init the snapshot is
        ' empty, so every listed distant counts as an arrival.
        For Each sClt As ClsUdp.ClsDistant In lstAdd
            PlaySound(ESound.AddClient)
        Next
        For Each sClt As ClsUdp.ClsDistant In lstRmv
            PlaySound(ESound.RmvClient)
        Next
    End Sub

    Private Sub Udp_Ack(ByVal pSender As ClsUdp, ByVal pDistant As ClsUdp.ClsDistant)
        ' Plays for every acknowledgement, whichever distant sent it.
        PlaySound(ESound.Ack)
    End Sub

    ''' <summary>
    ''' Takes no event arguments and reads NetworkAvailable when the event fires: Connect when true,
    ''' Deconnect otherwise.
    ''' </summary>
    Private Sub Application_Network()
        If NetworkAvailable Then
            PlaySound(ESound.Connect)
        Else
            PlaySound(ESound.Deconnect)
        End If
    End Sub

End Module
