<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LstPseudos = New System.Windows.Forms.ListBox
        Me.TxtPseudo = New System.Windows.Forms.TextBox
        Me.CmdAdd = New System.Windows.Forms.Button
        Me.TxtMsg = New System.Windows.Forms.TextBox
        Me.ChkAck = New System.Windows.Forms.CheckBox
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.CmdOK = New System.Windows.Forms.Button
        Dim GroupBox1 As System.Windows.Forms.GroupBox
        Dim GroupBox2 As System.Windows.Forms.GroupBox
        Dim Panel1 As System.Windows.Forms.Panel
        Dim Panel2 As System.Windows.Forms.Panel
        GroupBox1 = New System.Windows.Forms.GroupBox
        Panel1 = New System.Windows.Forms.Panel
        GroupBox2 = New System.Windows.Forms.GroupBox
        Panel2 = New System.Windows.Forms.Panel
        GroupBox1.SuspendLayout()
        Panel1.SuspendLayout()
        GroupBox2.SuspendLayout()
        Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Me.LstPseudos)
        GroupBox1.Controls.Add(Panel1)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox1.Location = New System.Drawing.Point(0, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(390, 108)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Destinataire(s)"
        '
        'LstPseudos
        '
        Me.LstPseudos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstPseudos.FormattingEnabled = True
        Me.LstPseudos.Location = New System.Drawing.Point(3, 16)
        Me.LstPseudos.Name = "LstPseudos"
        Me.LstPseudos.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LstPseudos.Size = New System.Drawing.Size(384, 69)
        Me.LstPseudos.TabIndex = 1
        '
        'Panel1
        '
        Panel1.Controls.Add(Me.TxtPseudo)
        Panel1.Controls.Add(Me.CmdAdd)
        Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Panel1.Location = New System.Drawing.Point(3, 85)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(384, 20)
        Panel1.TabIndex = 0
        '
        'TxtPseudo
        '
        Me.TxtPseudo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPseudo.Location = New System.Drawing.Point(51, 0)
        Me.TxtPseudo.Name = "TxtPseudo"
        Me.TxtPseudo.Size = New System.Drawing.Size(333, 20)
        Me.TxtPseudo.TabIndex = 1
        '
        'CmdAdd
        '
        Me.CmdAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmdAdd.Location = New System.Drawing.Point(0, 0)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(51, 20)
        Me.CmdAdd.TabIndex = 0
        Me.CmdAdd.Text = "&Ajouter"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(Me.TxtMsg)
        GroupBox2.Controls.Add(Me.ChkAck)
        GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox2.Location = New System.Drawing.Point(0, 108)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(390, 143)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "Message"
        '
        'TxtMsg
        '
        Me.TxtMsg.AcceptsReturn = True
        Me.TxtMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMsg.Location = New System.Drawing.Point(3, 16)
        Me.TxtMsg.Multiline = True
        Me.TxtMsg.Name = "TxtMsg"
        Me.TxtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtMsg.Size = New System.Drawing.Size(384, 107)
        Me.TxtMsg.TabIndex = 0
        '
        'ChkAck
        '
        Me.ChkAck.AutoSize = True
        Me.ChkAck.Checked = True
        Me.ChkAck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAck.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ChkAck.Location = New System.Drawing.Point(3, 123)
        Me.ChkAck.Name = "ChkAck"
        Me.ChkAck.Size = New System.Drawing.Size(384, 17)
        Me.ChkAck.TabIndex = 1
        Me.ChkAck.Text = "Demander un acquittement aux récepteurs"
        Me.ChkAck.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Panel2.Controls.Add(Me.CmdCancel)
        Panel2.Controls.Add(Me.CmdOK)
        Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Panel2.Location = New System.Drawing.Point(0, 251)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(390, 22)
        Panel2.TabIndex = 2
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.CmdCancel.Location = New System.Drawing.Point(196, 0)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(194, 22)
        Me.CmdCancel.TabIndex = 1
        Me.CmdCancel.Text = "&Annuler"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmdOK.Location = New System.Drawing.Point(0, 0)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(194, 22)
        Me.CmdOK.TabIndex = 0
        Me.CmdOK.Text = "&Envoyer"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'FrmMessage
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(390, 273)
        Me.Controls.Add(GroupBox2)
        Me.Controls.Add(Panel2)
        Me.Controls.Add(GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMessage"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envoie d'un message"
        GroupBox1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LstPseudos As System.Windows.Forms.ListBox
    Friend WithEvents TxtPseudo As System.Windows.Forms.TextBox
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents TxtMsg As System.Windows.Forms.TextBox
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents ChkAck As System.Windows.Forms.CheckBox
End Class
