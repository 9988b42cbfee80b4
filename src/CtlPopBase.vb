''' <summary>
''' A popup whose timer grows its height from 0 to FullHeight over the first second after loading.
''' It keeps that height until PopupTimeOut seconds have passed, then shrinks over one more second
''' and removes and disposes itself.
''' </summary>
Friend Class CtlPopBase

    Private mStart, mEnd As Integer
    Private mIncrease As Boolean

    Private Sub CtlPopBase_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        mStart = Environment.TickCount
        mEnd = mStart + My.Settings.PopupTimeOut * 1000
        mIncrease = True

        Me.TSize.Enabled = True
    End Sub

    Private Sub TSize_Tick(sender As System.Object, e As System.EventArgs) Handles TSize.Tick
        Dim lNow As Integer = Environment.TickCount
        If mIncrease Then
            ' Augmentation de la hauteur
            Me.Height = FullHeight * (Min(mStart + 1000, lNow) - mStart) / 1000
            If mStart + 1000 < lNow Then mIncrease = False
        Else
            ' Réduction de la hauteur
            If mEnd <= lNow Then
                ' Max keeps the height at least 1 until the control is removed.
                Me.Height = Max(FullHeight * (1 - (Min(mEnd + 1000, lNow) - mEnd) / 1000), 1.0)
                If mEnd + 1000 <= lNow Then
                    Me.Parent.Controls.Remove(Me)
                    Dispose()
                End If
            End If
        End If
    End Sub

    Protected Overridable ReadOnly Property FullHeight() As Integer
        Get
            Return 30
        End Get
    End Property
End Class
