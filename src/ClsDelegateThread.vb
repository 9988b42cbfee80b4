Imports LanvoZo

''' <summary>Exécute une procédure dans un thread</summary>
Friend NotInheritable Class ClsDelegateThread(Of TParam) : Inherits ClsBaseThread
    ''' <summary>
    ''' Argument envoyé au délégué
    ''' </summary>
    ''' <remarks>Le délégué recevra une copie de cette variable dans le thread crée</remarks>
    Private mParam As TParam
    Private mSubThread As SubThread
    Private mErrThread As ErrThread
    ''' <summary>
    ''' Exécute une action dans un nouveau thread
    ''' </summary>
    ''' <param name="pThreadName">Nom du thread</param>
    ''' <param name="pSubThread">Sub pour un nouveau thread</param>
    ''' <param name="pParam">Paramètre envoyé au délégué (une copie)</param>
    ''' <param name="pErrThread">Function exécutée en cas d'erreur. 
    ''' La valeur de retour détermine la suite de l'exécution du thread.
    ''' Si null, le thread sera arrêté sur erreur avec l'envoi d'un message d'avertissement.
    ''' Par défaut, la function retourne false.</param>
    ''' <remarks>Le pEx (Exception) du délégué indique le début du bug. 
    ''' Les exceptions soulevées durant le traitement de l'erreur sont gérées.
    ''' </remarks>
    Public Sub New(ByVal pThreadName As String, ByVal pSubThread As SubThread, ByVal pParam As TParam, Optional ByVal pErrThread As ErrThread = Nothing)
        'implémente un appel au constructeur de la classe de base
        MyBase.New(pThreadName)

        'Initialise les varaibles
        mParam = pParam
        ' Assigned after the base constructor has already started the thread.
        mSubThread = pSubThread
        mErrThread = pErrThread

        'Contrôle la validité des paramètres
        If mSubThread Is Nothing Then
            ' Clears the run flag so the started thread never invokes the delegate and ends after
            ' its first pass.
            StopThread()
            Throw New ArgumentException("Un paramètres a une valeur null (Nothing en Visual Basic)")
        End If

    End Sub
    Protected Overrides Sub ProSubThread()
        ' A normal return ends the thread. A delegate that must keep working has to loop itself
        ' and poll CanRun.
        mSubThread.Invoke(Me, mParam)
    End Sub
    Protected Overrides Function ProErrThread(ByVal pEx As System.Exception) As Boolean
        If mErrThread Is Nothing Then
            NHLog.NHLog.AddLog("ClsDelegateThread(of TParam).ProErrThread", "Exception non gérée du thread ""{0}"" : {1}", Name, pEx, NHLog.NHLog.EPrio.Warning)
            Return False
        End If
        ' True reruns the delegate after 500 ms with the same mParam. False ends the thread.
        Return mErrThread.Invoke(Me, mParam, pEx)
    End Function

    Public Delegate Function ErrThread(ByVal pThread As ClsDelegateThread(Of TParam), ByVal pParams As TParam, ByVal pEx As Exception) As Boolean
    Public Delegate Sub SubThread(ByVal pThread As ClsDelegateThread(Of TParam), ByVal pParams As TParam)

    Public ReadOnly Property CanRun() As Boolean
        Get
            ' False once StopThread has been called or StopAllThreads cleared the shared flag.
            Return mCanRun And msCanRun
        End Get
    End Property
    Public ReadOnly Property Hurry() As Boolean
        Get
            ' Set by StopThread.
            Return MyBase.mHurry
        End Get
    End Property
End Class

''' <summary>Exécute une procédure dans un thread</summary>
Friend NotInheritable Class ClsDelegateThread : Inherits ClsBaseThread
    Private mSubThread As SubThread
    Private mErrThread As ErrThread
    ''' <summary>
    ''' Exécute une action dans un nouveau thread
    ''' </summary>
    ''' <param name="pThreadName">Nom du thread</param>
    ''' <param name="pSubThread">Sub pour un nouveau thread</param>
    ''' <param name="pErrThread">Function exécutée en cas d'erreur.
    ''' La valeur de retour détermine la suite de l'exécution du thread.
    ''' Si null, le thread sera arrêté sur erreur avec l'envoi d'un message d'avertissement.
    ''' Par Défaut, la function retourne false.</param>
    ''' <remarks>Le pEx (Exception) du délégué indique le début du bug. 
    ''' Les exceptions soulevées durant le traitement de l'erreur sont gérées.
    ''' </remarks>
    Public Sub New(ByVal pThreadName As String, ByVal pSubThread As SubThread, Optional ByVal pErrThread As ErrThread = Nothing)
        'implémente un appel au constructeur de la classe de base
        MyBase.New(pThreadName)

        'Initialise les varaibles
        mSubThread = pSubThread
        ' Assigned after the base constructor has already started the thread.
        mErrThread = pErrThread

        'Contrôle la validité des paramètres
        If mSubThread Is Nothing Then
            ' Clears the run flag so the started thread ends without invoking the delegate.
            StopThread()
            Throw New ArgumentException("Un paramètres a une valeur null (Nothing en Visual Basic)")
        End If

    End Sub
    Protected Overrides Sub ProSubThread()
        ' A normal return ends the thread. Long-running work should loop itself and poll CanRun.
        mSubThread.Invoke(Me)
    End Sub
    Protected Overrides Function ProErrThread(ByVal pEx As System.Exception) As Boolean
        If mErrThread Is Nothing Then
            NHLog.NHLog.AddLog("ClsDelegateThread.ProErrThread", "Exception non gérée du thread ""{0}"" : {1}", Name, pEx, NHLog.NHLog.EPrio.Warning)
            Return False
        End If
        ' True reruns the delegate after 500 ms. False ends the thread.
        Return mErrThread.Invoke(Me, pEx)
    End Function

    Public Delegate Function ErrThread(ByVal pThread As ClsDelegateThread, ByVal pEx As Exception) As Boolean
    Public Delegate Sub SubThread(ByVal pThread As ClsDelegateThread)

    ''' <summary>Retourne l'état de la propriété On/Off du thread </summary>
    Public ReadOnly Property CanRun() As Boolean
        Get
            ' False after StopThread, or while the shared flag is cleared.
            Return mCanRun And msCanRun
        End Get
    End Property
    Public ReadOnly Property Hurry() As Boolean
        Get
            Return MyBase.mHurry
        End Get
    End Property
End Class
