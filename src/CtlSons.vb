' Edits the sound used for one event. Setting SndType loads the event's caption and saved sound
' path into the controls. DefParams writes the user's choice back into settings. The play button
' previews either the built-in resource or the chosen file. An empty saved path stands for the
' default sound, and SndType must be set before DefParams or play, since both switch on it.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.IO
Imports System.Media

Imports LanvoZo.NHLog.NHLog
Imports ElveVel.MdlFriend

Friend Class CtlSons

#Region " Propriétés "
    ''' <summary>
    ''' The field starts at Aucun, so the first assignment of any real event type passes the
    ''' equality check and fills the controls.
    ''' </summary>
    Private mSndType As MdlFriend.ESound = MdlFriend.ESound.Aucun
    Public Property SndType() As MdlFriend.ESound
        Get
            Return mSndType
        End Get
        Set(ByVal value As MdlFriend.ESound)
            ' Assigning the same type again does nothing, so the controls keep any edits that have
            ' not been saved.
            If value = Me.mSndType Then Exit Property
            Me.mSndType = value

            Dim vName As String = ""
            Dim vSound As String = ""

            Try
                Select Case Me.mSndType
                    Case MdlFriend.ESound.Ack
                        vName = "Acquittement"
                        vSound = My.Settings.SoundAck
                    Case MdlFriend.ESound.AddClient
                        vName = "Ajout d'un client"
                        vSound = My.Settings.SoundAddClnt
                    Case MdlFriend.ESound.Connect
                        vName = "Connexion"
                        vSound = My.Settings.SoundReconnect
                    Case MdlFriend.ESound.Deconnect
                        vName = "Déconnexion"
                        vSound = My.Settings.SoundDeconnect
                    Case MdlFriend.ESound.Message
                        vName = "Message"
                        vSound = My.Settings.SoundMsg
                    Case MdlFriend.ESound.RmvClient
                        vName = "Retrait d'un client"
                        vSound = My.Settings.SoundRmvClnt
                End Select

                Me.GP.Text = String.Format("Son pour l'evenement {0}", vName)

                ' A blank or whitespace-only saved path checks the default option; anything else
                ' checks the custom option and shows the path. Aucun matches no case, leaves both
                ' strings empty and so checks the default option. TxtFile is left untouched when
                ' the default is chosen.
                Select Case vSound.Trim
                    Case ""
                        Me.OptDef.Checked = True
                    Case Else
                        Me.OptPerso.Checked = True
                        Me.TxtFile.Text = vSound
                End Select

            Catch ex As Exception
                ' Errors are logged, not rethrown, so the new type stays stored even when the
                ' controls were not filled.
                AddLog("CtlSons.Prop", "Exception : {0}", ex, EPrio.Erreur)
            End Try

        End Set
    End Property
#End Region

    Public Sub DefParams()
        Dim vName As String = ""

        ' The custom path is kept only when that option is checked and the file exists at save
        ' time. Otherwise an empty string is stored, which the SndType setter reads back as the
        ' default sound.
        If File.Exists(Me.TxtFile.Text) And Me.OptPerso.Checked Then
            vName = Me.TxtFile.Text
        Else
            vName = ""
        End If

        ' Aucun matches no case, so no setting is written.
        Select Case mSndType
            Case MdlFriend.ESound.Ack
                My.Settings.SoundAck = vName
            Case MdlFriend.ESound.AddClient
                My.Settings.SoundAddClnt = vName
            Case MdlFriend.ESound.Connect
                My.Settings.SoundReconnect = vName
            Case MdlFriend.ESound.Deconnect
                My.Settings.SoundDeconnect = vName
            Case MdlFriend.ESound.Message
                My.Settings.SoundMsg = vName
            Case MdlFriend.ESound.RmvClient
                My.Settings.SoundRmvClnt = vName
        End Select
    End Sub

#Region " Jouer "
    Private Sub CmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPlay.Click
        Dim vPlayer As SoundPlayer = Nothing

        ' The default option plays the embedded resource for the current type; Aucun matches no
        ' case and leaves the player Nothing.
        If Me.OptDef.Checked Then
            Select Case Me.mSndType
                Case MdlFriend.ESound.Ack
                    vPlayer = New SoundPlayer(My.Resources.SoundAck)
                Case MdlFriend.ESound.AddClient
                    vPlayer = New SoundPlayer(My.Resources.SoundAddClnt)
                Case MdlFriend.ESound.Connect
                    vPlayer = New SoundPlayer(My.Resources.SoundConnect)
                Case MdlFriend.ESound.Deconnect
                    vPlayer = New SoundPlayer(My.Resources.SoundDeconnect)
                Case MdlFriend.ESound.Message
                    vPlayer = New SoundPlayer(My.Resources.SoundMessage)
                Case MdlFriend.ESound.RmvClient
                    vPlayer = New SoundPlayer(My.Resources.SoundRmvClnt)
            End Select

        ElseIf Me.OptPerso.Checked Then
            Try
                vPlayer = New SoundPlayer(Me.TxtFile.Text)
                ' The file is read on Load, so a missing file fails here and not in Play.
                vPlayer.Load()
            Catch ex As Exception
                vPlayer = Nothing
                MessageBox.Show("Erreur lors de la lecture du fichier : " & ex.Message, "Son", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                AddLog("CtlSons.CmsPlay", "Exception lors de la lecture du fichier ""{0}"" : {1}", Me.TxtFile.Text, ex, EPrio.Erreur)
            End Try
        End If

        ' No option checked, or a file that failed to load, leaves no player, so nothing is played.
        If vPlayer Is Nothing Then Exit Sub

        vPlayer.Play()
        vPlayer.Dispose()
    End Sub
#End Region

    Private Sub CmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBrowse.Click
        ' Pre-filling the dialog with the current path lets it open on that file; cancelling
        ' leaves the text box unchanged.
        If Me.TxtFile.Text.Length <> 0 Then Me.DiagOpen.FileName = Me.TxtFile.Text

        If Me.DiagOpen.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Only the text box changes here; settings are updated when DefParams is called.
        Me.TxtFile.Text = Me.DiagOpen.FileName
    End Sub
End Class
