Imports System.Threading
Imports LanvoZo

''' <summary>
''' Base for worker threads. The constructor starts the thread, and the thread adds itself to the
''' shared list only once it is running, so StopAllThreads can miss a worker started a moment
''' earlier.
''' </summary>
Friend MustInherit Class ClsBaseThread
    Private mThread As Thread
    ''' <summary>
    ''' Add and Remove are called from the worker threads themselves, so the list changes while
    ''' other threads read it: each change and each walk through it holds its lock.
    ''' </summary>
    Private Shared msLstThread As New List(Of ClsBaseThread)
    Private Shared Sub Add(ByVal pObj As ClsBaseThread)
        SyncLock msLstThread
            msLstThread.Add(pObj)
        End SyncLock
    End Sub
    Private Shared Sub Remove(ByVal pObj As ClsBaseThread)
        SyncLock msLstThread
            msLstThread.Remove(pObj)
        End SyncLock
    End Sub
    Protected Shared msCanRun As Boolean = True
    Protected mCanRun As Boolean = True
    Protected mHurry As Boolean = False
    ''' <summary>
    ''' Runs once per pass. A normal return ends the thread; a new pass starts only after an
    ''' exception that ProErrThread accepts.
    ''' </summary>
    Protected MustOverride Sub ProSubThread()
    ''' <summary>
    ''' Return True to run ProSubThread again after the 500 ms pause. Return False to end the
    ''' thread.
    ''' </summary>
    Protected MustOverride Function ProErrThread(ByVal pEx As Exception) As Boolean
    Friend Shared Sub StopAllThreads(Optional ByVal pDefinitive As Boolean = True, Optional ByVal pWait As Boolean = False, Optional ByVal pHurry As Boolean = False)
        NHLog.NHLog.AddLog("ClsBaseThread.StopAllThreads", "Params : Definitive {0}, Wait {1}, Hurry {2}", pDefinitive, pWait, pHurry, NHLog.NHLog.EPrio.Info)
        ' A definitive stop keeps new workers from running; a temporary one lets them run.
        msCanRun = Not pDefinitive
        If pWait Then
            ' Each StopThread(True) blocks until that worker is dead and has removed itself.
            ' Errors are swallowed so that a list emptied meanwhile cannot break the loop.
            While msLstThread.Count > 0
                Try
                    msLstThread(0).StopThread(True, pHurry)
                    Sleep(0)
                Catch ex As Exception
                End Try
            End While
        Else
            ' Iterates a snapshot because workers remove themselves from the live list on their
            ' own threads.
            Dim mLst As New List(Of ClsBaseThread)
            SyncLock msLstThread
                mLst.AddRange(msLstThread)
            End SyncLock
            For Each mThread As ClsBaseThread In mLst
                mThread.StopThread(False, False)
            Next
        End If
    End Sub
    'GetObjects of the given type (and of the types derived from it)
    Friend Shared Function GetObjects(ByVal pType As Type) As List(Of ClsBaseThread)
        Dim mLst As New List(Of ClsBaseThread)
        SyncLock msLstThread
            For Each mThread As ClsBaseThread In msLstThread
                If pType.IsInstanceOfType(mThread) Then
                    mLst.Add(mThread)
                End If
            Next
        End SyncLock
        Return mLst
    End Function
    ''' <summary>Retourne la liste des objets spécifiés</summary>
    Friend Shared Function GetObjects(Of T As {ClsBaseThread})() As List(Of T)
        Dim mLst As New List(Of T)
        SyncLock msLstThread
            For Each mThread As ClsBaseThread In msLstThread
                If TypeOf mThread Is T Then
                    mLst.Add(mThread)
                End If
            Next
        End SyncLock
        Return mLst
    End Function
    Protected Shared Sub Sleep(ByVal pTime As Integer)
        Thread.Sleep(pTime)
    End Sub
    Friend Sub New(ByVal pThreadName As String)
        mThread = New Thread(AddressOf SubThread)
        ' New threads are foreground threads, so the process does not exit while a worker is
        ' alive.
        mThread.Name = pThreadName
        mThread.Start()
    End Sub
    Private Sub SubThread()
        Dim mWait As Boolean = False

        NHLog.NHLog.AddLog("ClsBaseThread.SubThread", "Démarrage du thread : {0}", mThread.Name, NHLog.NHLog.EPrio.Info)
        Add(Me)

        Do
            mWait = False
            Try
                ' This pause also comes before the first pass, which runs after derived
                ' constructors assign their fields.
                Thread.Sleep(500)
                If mCanRun And msCanRun Then ProSubThread()
            Catch ex As Exception
                NHLog.NHLog.AddLog("ClsBaseThread.SubThread", "Exception (1) du thread ""{0}"" : {1}", mThread.Name, ex, NHLog.NHLog.EPrio.Info)
                Try
                    ' Restarts only if the handler asks for it and neither flag has been cleared.
                    If ProErrThread(ex) And msCanRun And mCanRun Then
                        mWait = True
                    End If
                Catch eEx As Exception
                    ' An exception raised by the handler itself ends the thread.
                    NHLog.NHLog.AddLog("ClsBaseThread.SubThread", String.Concat("Exception (2) du thread ""{0}"" : {1}", vbNewLine, "Origine : {2}"), mThread.Name, eEx, ex, NHLog.NHLog.EPrio.Warning)
                End Try

            End Try
        Loop While mWait

        Remove(Me)
        NHLog.NHLog.AddLog("ClsBaseThread.SubThread", "arrêt du thread : {0}", mThread.Name, NHLog.NHLog.EPrio.Info)

        GC.Collect()
    End Sub
    ''' <summary>Arrêter le thread</summary>
    ''' <param name="pWait">True pour attendre la fin de l'exécution du thread</param>
    ''' <param name="pHurry">Empêche le report de la fin du thread sur l'exception timeout</param>
    Friend Overridable Sub StopThread(Optional ByVal pWait As Boolean = False, Optional ByVal pHurry As Boolean = False)
        NHLog.NHLog.AddLog("ClsBaseThread.StopThread", "Wait {0},Hurry {1}", pWait, pHurry, NHLog.NHLog.EPrio.Info)
        mHurry = pHurry
        mCanRun = False
        If pWait Then
            Dim mCheckTime As Integer = Environment.TickCount
            While Not mThread Is Nothing AndAlso mThread.IsAlive
                ' After 5 s without an end, a hurried stop aborts the thread (again every 5 s). The
                ' elapsed time is taken modulo 2^32, as the tick count wraps after 24.9 days.
                If pHurry AndAlso ((CLng(Environment.TickCount) - mCheckTime) And &HFFFFFFFFL) > 5000 Then
                    mCheckTime = Environment.TickCount
                    mThread.Abort()
                Else
                    ' Pumps messages while waiting, so a worker that calls back into the UI thread
                    ' can still finish.
                    Application.DoEvents()
                    Sleep(100)
                End If
            End While
        End If
        GC.Collect()
    End Sub
    ''' <returns>True si le thread est toujours en cours</returns>
    Friend ReadOnly Property IsRun() As Boolean
        Get
            If mThread Is Nothing OrElse Not mThread.IsAlive Then Return False Else Return True
        End Get
    End Property

    ''' <summary>Retourne le nom du thread</summary>
    Public ReadOnly Property Name() As String
        Get
            Return mThread.Name
        End Get
    End Property
End Class
