<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSound
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SndMsg = New ElveVel.CtlSons
        Me.SndRmvClnt = New ElveVel.CtlSons
        Me.SndAck = New ElveVel.CtlSons
        Me.SndAddClnt = New ElveVel.CtlSons
        Me.SndConnect = New ElveVel.CtlSons
        Me.SndDeconnect = New ElveVel.CtlSons
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.CmdOK = New System.Windows.Forms.Button
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel
        TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SndMsg
        '
        Me.SndMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndMsg.Location = New System.Drawing.Point(312, 3)
        Me.SndMsg.Name = "SndMsg"
        Me.SndMsg.Size = New System.Drawing.Size(303, 65)
        Me.SndMsg.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndMsg.TabIndex = 0
        '
        'SndRmvClnt
        '
        Me.SndRmvClnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndRmvClnt.Location = New System.Drawing.Point(312, 74)
        Me.SndRmvClnt.Name = "SndRmvClnt"
        Me.SndRmvClnt.Size = New System.Drawing.Size(303, 65)
        Me.SndRmvClnt.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndRmvClnt.TabIndex = 1
        '
        'SndAck
        '
        Me.SndAck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndAck.Location = New System.Drawing.Point(3, 3)
        Me.SndAck.Name = "SndAck"
        Me.SndAck.Size = New System.Drawing.Size(303, 65)
        Me.SndAck.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndAck.TabIndex = 2
        '
        'SndAddClnt
        '
        Me.SndAddClnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndAddClnt.Location = New System.Drawing.Point(3, 74)
        Me.SndAddClnt.Name = "SndAddClnt"
        Me.SndAddClnt.Size = New System.Drawing.Size(303, 65)
        Me.SndAddClnt.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndAddClnt.TabIndex = 3
        '
        'SndConnect
        '
        Me.SndConnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndConnect.Location = New System.Drawing.Point(3, 145)
        Me.SndConnect.Name = "SndConnect"
        Me.SndConnect.Size = New System.Drawing.Size(303, 65)
        Me.SndConnect.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndConnect.TabIndex = 4
        '
        'SndDeconnect
        '
        Me.SndDeconnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SndDeconnect.Location = New System.Drawing.Point(312, 145)
        Me.SndDeconnect.Name = "SndDeconnect"
        Me.SndDeconnect.Size = New System.Drawing.Size(303, 65)
        Me.SndDeconnect.SndType = ElveVel.MdlFriend.ESound.Aucun
        Me.SndDeconnect.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.Controls.Add(Me.SndAck, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.SndDeconnect, 1, 2)
        TableLayoutPanel1.Controls.Add(Me.SndMsg, 1, 0)
        TableLayoutPanel1.Controls.Add(Me.SndConnect, 0, 2)
        TableLayoutPanel1.Controls.Add(Me.SndAddClnt, 0, 1)
        TableLayoutPanel1.Controls.Add(Me.SndRmvClnt, 1, 1)
        TableLayoutPanel1.Controls.Add(Me.CmdCancel, 0, 3)
        TableLayoutPanel1.Controls.Add(Me.CmdOK, 1, 3)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(618, 244)
        TableLayoutPanel1.TabIndex = 6
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdCancel.Location = New System.Drawing.Point(3, 216)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(303, 25)
        Me.CmdCancel.TabIndex = 6
        Me.CmdCancel.Text = "&Annuler"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdOK.Location = New System.Drawing.Point(312, 216)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(303, 25)
        Me.CmdOK.TabIndex = 7
        Me.CmdOK.Text = "&Valider"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'FrmSound
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(618, 244)
        Me.Controls.Add(TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSound"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration des sons"
        TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SndMsg As ElveVel.CtlSons
    Friend WithEvents SndRmvClnt As ElveVel.CtlSons
    Friend WithEvents SndAck As ElveVel.CtlSons
    Friend WithEvents SndAddClnt As ElveVel.CtlSons
    Friend WithEvents SndConnect As ElveVel.CtlSons
    Friend WithEvents SndDeconnect As ElveVel.CtlSons
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
End Class
