' Turns UDP events into notification controls stacked in a window at the bottom-right corner of
' the primary screen. Each handler checks its bit in My.Settings.Popups, moves onto the UI thread
' with Invoke, and builds a CtlPopLbl or CtlPopMsg that AddPopup docks to the bottom. Place refits
' the window whenever a popup is added, resized or removed. mLst holds the last peer list seen, so
' Udp_ChangeDistant can tell which peers arrived and which left.
Imports System.Collections.ObjectModel

''' <summary>
''' Shows a popup per event whose bit is set in My.Settings.Popups, stacked in the bottom-right
''' corner of the working area. The window is hidden while no popup is up.
''' </summary>
Friend Class FrmPopup
    Private mLst As New List(Of ClsUdp.ClsDistant)

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub FrmPopup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeding with the current peers keeps the first change from reporting every existing peer
        ' as newly added.
        mLst.AddRange(ClsUdp.Distants)
        ' These events come from the UDP thread, so each handler marshals itself through Invoke.
        AddHandler ClsUdp.Ack, AddressOf Udp_Ack
        AddHandler ClsUdp.ChangeDistant, AddressOf Udp_ChangeDistant
        AddHandler ClsUdp.MessageReceive, AddressOf Udp_MessageReceive
    End Sub

    Private Sub AddPopup(ByVal pPopup As CtlPopBase)
        ' The setting is a percentage, so 80 gives 0.8.
        Opacity = My.Settings.Opacity / 100
        pPopup.Dock = DockStyle.Bottom
        ' Popups can change height after they are added, so each resize refits the window too.
        AddHandler pPopup.Resize, AddressOf Place
        Controls.Add(pPopup)
        Place()
    End Sub

    ''' <summary>Fits the window to its popups, or hides it when there is none.</summary>
    Private Sub Place() Handles Me.Shown, Me.ControlRemoved
        Dim lHeight As Integer = 0
        For Each lPopup As Control In Controls
            lHeight += lPopup.Height
        Next
        If lHeight = 0 Then
            Hide()
        Else
            Dim lArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' The window keeps its width and grows upward from the bottom of the working area.
            ' With a bottom of 1040 and popups of 60 and 40, the top is at 940.
            Bounds = New Rectangle(lArea.Right - Width, lArea.Bottom - lHeight, Width, lHeight)
            If Not Visible Then Show()
        End If
    End Sub

    Private Sub Udp_ChangeDistant(ByVal pDistant As ReadOnlyCollection(Of ClsUdp.ClsDistant))
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtChangeDistant(AddressOf Udp_ChangeDistant), pDistant)
        Else
            Dim lstRmv As New List(Of ClsUdp.ClsDistant)(mLst)
            mLst.Clear()
            mLst.AddRange(pDistant)
            For Each lDistant As ClsUdp.ClsDistant In pDistant
                ' Remove runs before the flag is checked, so it runs on every pass. Each peer
                ' still present is taken out of lstRmv, which leaves only the departed peers, even
                ' when addition popups are off.
                If Not lstRmv.Remove(lDistant) AndAlso (My.Settings.Popups And EPopups.AddClient) > 0 Then AddLbl(lDistant, CtlPopLbl.EType.Add)
            Next
            If (My.Settings.Popups And EPopups.RmvClient) = 0 Then Exit Sub
            For Each lDistant As ClsUdp.ClsDistant In lstRmv
                AddLbl(lDistant, CtlPopLbl.EType.Rmv)
            Next
        End If
    End Sub

    Private Sub Udp_Ack(ByVal pSender As ClsUdp, ByVal pDistant As ClsUdp.ClsDistant)
        ' The flag is checked before Invoke, so a disabled event never waits on the UI thread.
        If (My.Settings.Popups And EPopups.Ack) = 0 Then Exit Sub
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtAck(AddressOf Udp_Ack), pSender, pDistant)
        Else
            AddLbl(pDistant, CtlPopLbl.EType.Ack)
        End If
    End Sub

    Private Sub Udp_MessageReceive(ByVal pSender As ClsUdp, ByVal pMessage As ClsUdp.ClsMessage)
        If (My.Settings.Popups And EPopups.Message) = 0 Then Exit Sub
        If InvokeRequired Then
            Invoke(New ClsUdp.EvtMessageReceive(AddressOf Udp_MessageReceive), pSender, pMessage)
        Else
            Dim lPopup As New CtlPopMsg
            lPopup.Init(pMessage)
            AddPopup(lPopup)
        End If
    End Sub

    Private Sub AddLbl(ByVal pDistant As ClsUdp.ClsDistant, ByVal pType As CtlPopLbl.EType)
        Dim lPopup As New CtlPopLbl
        lPopup.Init(pDistant, pType)
        AddPopup(lPopup)
    End Sub
End Class
