' Stand-in for LanvoZo.NHLog.EventLog, the maker's log viewer control, which cannot be had.
' It lists each line NHLog logs from its creation on, whatever thread logs it.
Namespace NHLog
    Public Class EventLog
        Inherits ListBox

        Public Sub New()
            HorizontalScrollbar = True
            IntegralHeight = False
            AddHandler NHLog.LineAdded, AddressOf Log_LineAdded
        End Sub

        Private Sub Log_LineAdded(pLine As String)
            If IsDisposed Then Return
            If InvokeRequired Then
                BeginInvoke(New Action(Of String)(AddressOf Log_LineAdded), pLine)
            Else
                Items.Add(pLine)
                TopIndex = Items.Count - 1
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            RemoveHandler NHLog.LineAdded, AddressOf Log_LineAdded
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
