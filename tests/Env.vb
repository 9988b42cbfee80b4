''' <summary>
''' What every test shares: settings pointed at 127.0.0.1 and a free port before ClsUdp is first
''' touched, the main form on a UI thread of its own, and a peer socket on 127.0.0.1.
''' </summary>
Friend Module Env
    Friend ReadOnly Port As Integer = Start()
    Friend Main As FrmPrinc

    Private Function Start() As Integer
        Dim lFree As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        Dim lPort As Integer = CType(lFree.Client.LocalEndPoint, IPEndPoint).Port
        lFree.Close()
        ElveVel.My.Settings.IPListen = "127.0.0.1"
        ElveVel.My.Settings.PortListen = CUShort(lPort)
        ElveVel.My.Settings.Pseudo = "Moi"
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

    ''' <summary>Runs pAction on the UI thread and returns its result.</summary>
    Friend Function UI(Of T)(pAction As Func(Of T)) As T
        Return CType(Main.Invoke(pAction), T)
    End Function

    Friend Sub UI(pAction As Action)
        Main.Invoke(pAction)
    End Sub

    ''' <summary>Waits up to 5 s for pCond.</summary>
    Friend Function WaitFor(pCond As Func(Of Boolean)) As Boolean
        Dim lEnd As Integer = Environment.TickCount + 5000
        While Not pCond()
            If Environment.TickCount > lEnd Then Return False
            Threading.Thread.Sleep(50)
        End While
        Return True
    End Function

    ''' <summary>Builds a datagram: its type, then each string UTF-8 ending in 0.</summary>
    Friend Function Datagram(pType As Byte, ParamArray pStrings() As String) As Byte()
        Dim lData As New List(Of Byte) From {pType}
        For Each lStr As String In pStrings
            lData.AddRange(Text.Encoding.UTF8.GetBytes(lStr))
            lData.Add(0)
        Next
        Return lData.ToArray
    End Function
End Module

''' <summary>A peer on 127.0.0.1 that talks to the program's port.</summary>
Friend Class Peer
    Implements IDisposable
    Private ReadOnly mUdp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))

    Friend Sub New()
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

    Friend Sub Dispose() Implements IDisposable.Dispose
        mUdp.Close()
    End Sub
End Class
