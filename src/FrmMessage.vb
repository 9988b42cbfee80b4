' Shows the known distants as a pick list, builds a semicolon-separated recipient string from the
' picked nicknames, and sends the typed text through ClsUdp.SendMessage with the acknowledgement
' choice.
Option Strict On
Option Explicit On
Friend Class FrmMessage

    Private Sub FrmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim newList As New List(Of ClsUdp.ClsDistant)
        ' The list box gets a snapshot of ClsUdp.Distants taken when the form loads.
        newList.AddRange(ClsUdp.Distants)
        LstPseudos.Items.Clear()
        LstPseudos.Items.AddRange(newList.ToArray)
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        ' Only an empty message blocks sending; an empty recipient field is still passed on.
        If TxtMsg.Text.Length = 0 Then
            MessageBox.Show("Vous devez écrire un message pour l'envoyer.", _
                            "Message", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ClsUdp.SendMessage(TxtMsg.Text, _
                    TxtPseudo.Text, _
                    ChkAck.Checked)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking the list adds the selected names the same way the Add button does.
    ''' </summary>
    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click, LstPseudos.DoubleClick
        For Each newDist As ClsUdp.ClsDistant In LstPseudos.SelectedItems
            If TxtPseudo.Text.Length = 0 Then
                TxtPseudo.Text = newDist.Pseudo
            Else
                ' Names are appended without checking for duplicates, so picking B when the field
                ' holds "A" gives "A;B", and picking A again gives "A;B;A".
                TxtPseudo.Text &= ";" & newDist.Pseudo
            End If
        Next
        ' Clearing the selection means another click adds nothing until names are selected again.
        LstPseudos.SelectedItems.Clear()
    End Sub
End Class
