' Stand-in for LanvoZo.ObtaTo.ObtaTo, the maker's error reporting library, which cannot be had.
' It hands each entry on to NHLog, so that one log holds everything.
Namespace ObtaTo
    Public NotInheritable Class ObtaTo
        Public Enum EPrio
            Information
            Warning
            Exception
            Bug
            [Error]
        End Enum

        Private Shared ReadOnly msPrio() As NHLog.NHLog.EPrio = {NHLog.NHLog.EPrio.Info, NHLog.NHLog.EPrio.Warning,
            NHLog.NHLog.EPrio.Erreur, NHLog.NHLog.EPrio.Erreur, NHLog.NHLog.EPrio.Error}

        Public Shared Sub AddLog(pSource As String, pMessage As String, pPrio As EPrio)
            NHLog.NHLog.AddLog(pSource, pMessage, msPrio(pPrio))
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pPrio As EPrio)
            NHLog.NHLog.AddLog(pSource, pFormat, pArg0, msPrio(pPrio))
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pArg1 As Object, pPrio As EPrio)
            NHLog.NHLog.AddLog(pSource, pFormat, pArg0, pArg1, msPrio(pPrio))
        End Sub

        Public Shared Sub AddLog(pSource As String, pFormat As String, pArg0 As Object, pArg1 As Object, pArg2 As Object, pPrio As EPrio)
            NHLog.NHLog.AddLog(pSource, pFormat, pArg0, pArg1, pArg2, msPrio(pPrio))
        End Sub
    End Class
End Namespace
