''' <summary>
''' What every test shares: settings pointed at 127.0.0.1 and a free port before ClsUdp is first
''' touched, and the main form on a UI thread of its own, as the program shows it.
''' </summary>
Friend Module Env
    Friend ReadOnly Port As Integer = Start()
    Friend Main As FrmPrinc

    Private Function Start() As Integer
        Dim lPort As Integer = FreePort()
        ElveVel.My.Settings.IPListen = "127.0.0.1"
        ElveVel.My.Settings.PortListen = CUShort(lPort)
        ElveVel.My.Settings.Pseudo = "Moi"
        ElveVel.My.Settings.IntervalRefreshList = 30
        ElveVel.My.Settings.NbRefreshBeforeDel = 3
        ElveVel.My.Settings.ShowClientIP = False
        ' Each sound is played on the thread pool: none but the sound test's, so that it gets a thread.
        ElveVel.My.Settings.Sons = 0
        Dim lReady As New Threading.ManualResetEvent(False)
        Dim lForm As FrmPrinc = Nothing
        ' The UI thread must not touch this module while its initializer runs.
        Dim lUi As New Threading.Thread(Sub()
                                            lForm = New FrmPrinc
                                            AddHandler lForm.Shown, Sub() lReady.Set()
                                            Application.Run(lForm)
                                        End Sub)
        lUi.SetApartmentState(Threading.ApartmentState.STA)
        lUi.IsBackground = True
        lUi.Start()
        lReady.WaitOne(20000)
        Main = lForm
        ' The program lists itself once its own announce has come back.
        WaitFor(Function() ClsUdp.Distants.Any(Function(d) d.Pseudo = "Moi"))
        Return lPort
    End Function

    Friend Function FreePort() As Integer
        Using lFree As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Return CType(lFree.Client.LocalEndPoint, IPEndPoint).Port
        End Using
    End Function

    ''' <summary>Runs pAction on the UI thread and returns its result.</summary>
    Friend Function UI(Of T)(pAction As Func(Of T)) As T
        Return CType(Main.Invoke(pAction), T)
    End Function

    Friend Sub UI(pAction As Action)
        Main.Invoke(pAction)
    End Sub

    ''' <summary>Clicks on the UI thread without waiting, for a click that opens a modal dialog.</summary>
    Friend Sub ClickLater(pClick As Action)
        Main.BeginInvoke(pClick)
    End Sub

    ''' <summary>The open form that pMatch picks, once it is there.</summary>
    Friend Function Opened(pMatch As Func(Of Form, Boolean)) As Form
        Dim lForm As Form = Nothing
        WaitFor(Function()
                    lForm = UI(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso pMatch(f)))
                    Return lForm IsNot Nothing
                End Function)
        Return lForm
    End Function

    Friend Function Opened(Of T As Form)() As T
        Return CType(Opened(Function(f) TypeOf f Is T), T)
    End Function

    ''' <summary>The message box or input box that the program opened, once it is there.</summary>
    Friend Function Dialog() As Form
        Return Opened(Function(f) Not TypeOf f Is FrmPrinc AndAlso Not TypeOf f Is FrmMessage AndAlso f.GetType.Assembly IsNot GetType(FrmPrinc).Assembly)
    End Function

    ''' <summary>Waits up to 5 s for pCond.</summary>
    Friend Function WaitFor(pCond As Func(Of Boolean)) As Boolean
        Dim lEnd As Integer = Environment.TickCount + 5000
        While Not pCond()
            If Environment.TickCount > lEnd Then Return False
            Threading.Thread.Sleep(50)
        End While
        Return True
    End Function

    ''' <summary>The lines of the "Journal" panel.</summary>
    Friend Function Journal() As String
        Return UI(Function() String.Join(vbLf, CType(Main.GPLog.Controls(0), ListBox).Items.Cast(Of String)))
    End Function

    ''' <summary>Stops the UDP thread and keeps it from running: no socket, no datagram.</summary>
    Friend Sub Offline()
        ClsBaseThread.StopAllThreads(True, True)
    End Sub

    ''' <summary>Back on 127.0.0.1 and the test port, with the UDP thread listening.</summary>
    Friend Sub Online()
        ElveVel.My.Settings.IPListen = "127.0.0.1"
        ElveVel.My.Settings.PortListen = CUShort(Port)
        ClsBaseThread.StopAllThreads(False, True)
        Assert.True(WaitFor(Function() ClsUdp.IsConnected))
    End Sub

    ''' <summary>Builds a datagram: its type, then each string UTF-8 ending in 0.</summary>
    Friend Function Datagram(pType As Byte, ParamArray pStrings() As String) As Byte()
        Dim lData As New List(Of Byte) From {pType}
        For Each lStr As String In pStrings
            lData.AddRange(Text.Encoding.UTF8.GetBytes(lStr))
            lData.Add(0)
        Next
        Return lData.ToArray
    End Function

    Friend Function WithAck(pData() As Byte) As Byte()
        Return pData.Concat({CByte(0)}).ToArray
    End Function

    Friend Function Listed(pPseudo As String) As Boolean
        Return ClsUdp.Distants.Any(Function(d) d.Pseudo = pPseudo)
    End Function
End Module

''' <summary>
''' A peer socket on 127.0.0.1. Bound to the program's port, it takes the datagrams sent to
''' 127.0.0.1 there before the program's own socket does, and so sees what the program sends to
''' its peers.
''' </summary>
Friend Class Peer
    Implements IDisposable
    Private ReadOnly mUdp As New UdpClient

    Friend Sub New(Optional pPort As Integer = 0)
        mUdp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        mUdp.Client.Bind(New IPEndPoint(IPAddress.Loopback, pPort))
        mUdp.Client.ReceiveTimeout = 5000
    End Sub

    Friend Sub Send(pType As Byte, ParamArray pStrings() As String)
        Send(Datagram(pType, pStrings))
    End Sub

    Friend Sub Send(pData() As Byte)
        mUdp.Send(pData, pData.Length, New IPEndPoint(IPAddress.Loopback, Env.Port))
    End Sub

    ''' <summary>The next datagram sent to this peer, Nothing after 5 s.</summary>
    Friend Function Receive() As Byte()
        Try
            Return mUdp.Receive(Nothing)
        Catch ex As SocketException
            Return Nothing
        End Try
    End Function

    ''' <summary>True once pData has come, among others; False after 5 s without it.</summary>
    Friend Function Receives(pData() As Byte) As Boolean
        Dim lData() As Byte = Receive()
        While lData IsNot Nothing
            If lData.SequenceEqual(pData) Then Return True
            lData = Receive()
        End While
        Return False
    End Function

    Friend Sub Dispose() Implements IDisposable.Dispose
        mUdp.Close()
    End Sub
End Class
