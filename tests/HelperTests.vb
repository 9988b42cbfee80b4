''' <summary>The thread helpers, and the byte helpers the protocol rests on.</summary>
Public Class HelperTests

    <Fact>
    Public Sub DelegateThreadRunsAgainWhenItsHandlerSaysSoAndStops()
        Dim lRuns As Integer = 0
        Dim lName As String = Nothing
        Dim lEnded As Boolean = False
        ' The handler asks for a rerun only on InvalidOperationException, so runs 1 and 2 throw
        ' and are restarted, and run 3 passes the check and loops on CanRun; lRuns therefore
        ' settles at 3.
        Dim lThread As New ClsDelegateThread("Essai", Sub(t)
                                                          ' The worker thread carries the name given to the
                                                          ' constructor, so the name is read from inside the
                                                          ' body.
                                                          lName = Threading.Thread.CurrentThread.Name
                                                          lRuns += 1
                                                          If lRuns < 3 Then Throw New InvalidOperationException
                                                          While t.CanRun
                                                              Threading.Thread.Sleep(20)
                                                          End While
                                                          ' The 200 ms sleep comes after CanRun turns False,
                                                          ' so lEnded being True right after StopThread shows
                                                          ' that the stop waited for the body to return.
                                                          Threading.Thread.Sleep(200)
                                                          lEnded = True
                                                      End Sub, Function(t, ex) TypeOf ex Is InvalidOperationException)
        Assert.True(WaitFor(Function() lRuns = 3))
        Assert.Equal("Essai", lName)
        Assert.True(lThread.IsRun)
        ' A hurried stop still gives the worker 5 s to end on its own.
        lThread.StopThread(True, True)
        Assert.False(lThread.IsRun)
        Assert.True(lEnded)

        ' Without a handler, or with one that says False, the first error ends the thread.
        Dim lSans, lRefus As Integer
        ' The generic form hands its extra constructor argument, 7 here and 8 below, to the body
        ' as p, so each sum records exactly one run.
        Dim lNoHandler As New ClsDelegateThread(Of Integer)("Sans", Sub(t, p)
                                                                        lSans += p
                                                                        Throw New InvalidOperationException
                                                                    End Sub, 7)
        Dim lRefused As New ClsDelegateThread(Of Integer)("Refus", Sub(t, p)
                                                                       lRefus += p
                                                                       Throw New InvalidOperationException
                                                                   End Sub, 8, Function(t, p, ex) False)
        ' Both workers must end on their own after one throw; 7 and 8 show that each body ran once
        ' and was not restarted.
        Assert.True(WaitFor(Function() Not lNoHandler.IsRun AndAlso Not lRefused.IsRun))
        Assert.Equal({7, 8}, {lSans, lRefus})

        ' A worker with no body is refused at construction with ArgumentException.
        Assert.Throws(Of ArgumentException)(Function() New ClsDelegateThread("Rien", Nothing))
    End Sub

    <Fact>
    Public Sub StopAllThreadsStopsEveryWorker()
        Dim lLoop As New ClsDelegateThread(Of String)("Boucle", Sub(t, p)
                                                                    While t.CanRun
                                                                        Threading.Thread.Sleep(20)
                                                                    End While
                                                                End Sub, "")
        ' The registry lookup is filtered by type: the worker is found under its own generic type,
        ' whether that type is given as a type argument or as a Type, and it is not found under
        ' ClsUdp.
        Assert.True(WaitFor(Function() ClsBaseThread.GetObjects(Of ClsDelegateThread(Of String)).Contains(lLoop)))
        Assert.Contains(lLoop, ClsBaseThread.GetObjects(GetType(ClsDelegateThread(Of String))))
        Assert.DoesNotContain(lLoop, ClsBaseThread.GetObjects(GetType(ClsUdp)))
        ' Workers that end while the list is read.
        Dim lShort As New List(Of ClsDelegateThread)
        ' 200 near-empty workers start and end while the loop below reads the registry, so a
        ' lookup must not fail when entries drop out during it.
        For i As Integer = 1 To 200
            lShort.Add(New ClsDelegateThread("Court", Sub(t) Threading.Thread.Sleep(0)))
        Next
        While lShort.Any(Function(t) t.IsRun)
            ClsBaseThread.GetObjects(GetType(ClsDelegateThread))
        End While
        Try
            ' After the stop every worker has ended, and the registry is empty even when asked for
            ' the base type.
            ClsBaseThread.StopAllThreads(True, True)
            Assert.False(lLoop.IsRun)
            Assert.Empty(ClsBaseThread.GetObjects(GetType(ClsBaseThread)))
            ' After a definitive stop, a new worker ends without running.
            Dim lRan As Boolean = False
            Dim lLate As New ClsDelegateThread("Tard", Sub(t) lRan = True)
            ' The late worker ends without its body ever running, so the definitive stop also
            ' applies to workers created after it.
            Assert.True(WaitFor(Function() Not lLate.IsRun))
            Assert.False(lRan)
        Finally
            ' Online runs in Finally, so the state the later tests rely on comes back even when an
            ' assertion fails.
            Online()
        End Try
    End Sub

    <Fact>
    Public Sub NumbersRoundTripBigEndianWithTheirSign()
        ' Integers are written big-endian in two's complement: -5 gives FF FF FF FB, and &H1020304
        ' gives 1 2 3 4.
        Assert.Equal(New Byte() {&HFF, &HFF, &HFF, &HFB}, GetByteArray(-5))
        Assert.Equal(New Byte() {1, 2, 3, 4}, GetByteArray(&H1020304))
        For Each lValue As Integer In {0, -1, -5, Integer.MaxValue, Integer.MinValue}
            ' A trailing 9 follows the four bytes, so the check shows that GetInt32 removes only
            ' its own four bytes from the front of the list and leaves the rest.
            Dim lData As New List(Of Byte)(GetByteArray(lValue)) From {9}
            Assert.Equal(lValue, GetInt32(lData))
            Assert.Equal(New Byte() {9}, lData)
        Next
        ' Shorts take two bytes: -2 gives FF FE, and the loop checks the round trip at both ends
        ' of the range.
        Assert.Equal(New Byte() {&HFF, &HFE}, GetByteArray(CShort(-2)))
        For Each lValue As Short In {0S, -1S, Short.MaxValue, Short.MinValue}
            Assert.Equal(lValue, GetShort(New List(Of Byte)(GetByteArray(lValue))))
        Next
    End Sub

    <Fact>
    Public Sub StringsEndInOneZeroAndAreReadUpToIt()
        ' Strings are written as UTF-8 with one zero after them: é becomes C3 A9 and then 0.
        Assert.Equal(New Byte() {&HC3, &HA9, 0}, GetByteArray("é"))
        Assert.Equal(New Byte() {0}, GetByteArray(""))
        ' A string that already ends in ChrW(0) still gets only one zero, not two.
        Assert.Equal(New Byte() {&H61, 0}, GetByteArray("a" & ChrW(0)))
        Dim lData As New List(Of Byte) From {&H61, &H62, 0, &H63}
        ' Each GetString reads up to the next zero and removes it. The last string, c, has no zero
        ' and takes all that is left, and a read on the empty list gives an empty string.
        Assert.Equal("ab", GetString(lData))
        Assert.Equal("c", GetString(lData))
        Assert.Empty(lData)
        Assert.Equal("", GetString(lData))
    End Sub

    <Fact>
    Public Sub ShortListsGiveWhatIsLeftOrThrowUntouched()
        Dim lData As New List(Of Byte) From {1, 2}
        ' Asked for 4 bytes with only 2 present, the call returns those 2 followed by the bytes of
        ' the third argument, and it empties the list.
        Assert.Equal(New Byte() {1, 2, 7}, GetByteArray(lData, 4, {7}))
        Assert.Empty(lData)
        lData.AddRange({1, 2, 3})
        ' GetUInt32 needs 4 bytes; with 3 it throws and removes nothing.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() GetUInt32(lData))
        Assert.Equal(3, lData.Count)
    End Sub
End Class
