' Stand-in for LanvoZo.NHLog.NHLog, the maker's logging library, which cannot be had.
' Only the members ElveVel calls: it writes a real log file and hands each line to EventLog.
Imports System.IO

Namespace NHLog
    Public NotInheritable Class NHLog
        Public Enum EPrio
            Info
            Important
            Tres_Important
            Warning
            Erreur
            [Error]
        End Enum

        Private Shared msLock As New Object
        Private Shared msWriter As StreamWriter

        ''' <summary>Raised for each line logged, on the thread that logged it.</summary>
        Public Shared Event LineAdded(pLine As String)

        Public Shared Sub CreateLog(pApp As String, pVersion As String, pDescription As String)
            Dim lDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), pApp)
            Directory.CreateDirectory(lDir)
            SyncLock msLock
                msWriter = New StreamWriter(Path.Combine(lDir, pApp & ".log"), True) With {.AutoFlush = True}
            End SyncLock
            Write("NHLog", String.Format("Ouverture du journal : {0} {1} ({2})", pApp, pVersion, pDescription), EPrio.Info)
        End Sub

        Public Shared Sub CloseLog(pWriteEnd As Boolean, pCode As Integer, pMessage As String)
            If pWriteEnd Then Write("NHLog", String.Format("Fermeture du journal : code {0} {1}", pCode, pMessage), EPrio.Info)
            SyncLock msLock
                If msWriter IsNot Nothing Then msWriter.Close()
                msWriter = Nothing
            End SyncLock
        End Sub

        Public Shared Sub AddLog(pSource As String, pMessage As String, pPrio As EPrio)
            Write(pSource, pMessage, pPrio)
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pPrio As EPrio)
            Write(pSource, String.Format(pFormat, pArg0), pPrio)
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pArg1 As Object, pPrio As EPrio)
            Write(pSource, String.Format(pFormat, pArg0, pArg1), pPrio)
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pArg1 As Object, pArg2 As Object, pPrio As EPrio)
            Write(pSource, String.Format(pFormat, pArg0, pArg1, pArg2), pPrio)
        End Sub

        Private Shared Sub Write(pSource As String, pMessage As String, pPrio As EPrio)
            Dim lLine As String = String.Format("{0:yyyy-MM-dd HH:mm:ss} [{1}] {2} : {3}", DateTime.Now, pPrio, pSource, pMessage)
            SyncLock msLock
                If msWriter IsNot Nothing Then msWriter.WriteLine(lLine)
            End SyncLock
            RaiseEvent LineAdded(lLine)
        End Sub
    End Class
End Namespace
