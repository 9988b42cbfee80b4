<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrinc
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
        Me.components = New System.ComponentModel.Container()
        Dim GroupBox1 As System.Windows.Forms.GroupBox
        Dim Panel1 As System.Windows.Forms.Panel
        Dim TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Dim Evt As LanvoZo.NHLog.EventLog
        Dim CtxMnuTray As System.Windows.Forms.ContextMenuStrip
        GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LstClient = New System.Windows.Forms.ListBox()
        Panel1 = New System.Windows.Forms.Panel()
        Me.TxtActPseudo = New System.Windows.Forms.TextBox()
        Me.CmdChangePseudo = New System.Windows.Forms.Button()
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmdMsgPrevious = New System.Windows.Forms.Button()
        Me.CmdMsgReply = New System.Windows.Forms.Button()
        Me.CmdMsgNext = New System.Windows.Forms.Button()
        Me.CmdOption = New System.Windows.Forms.Button()
        Me.CmdMsgDel = New System.Windows.Forms.Button()
        Evt = New LanvoZo.NHLog.EventLog()
        CtxMnuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CtxMnuTrayShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.CtxMnuTrayClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPMsg = New System.Windows.Forms.GroupBox()
        Me.TxtMessage = New System.Windows.Forms.TextBox()
        Me.LblMsg = New System.Windows.Forms.Label()
        Me.GPLog = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TRefresh = New System.Windows.Forms.Timer(Me.components)
        GroupBox1.SuspendLayout()
        Panel1.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        CtxMnuTray.SuspendLayout()
        Me.GPMsg.SuspendLayout()
        Me.GPLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Me.LstClient)
        GroupBox1.Controls.Add(Panel1)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        GroupBox1.Location = New System.Drawing.Point(227, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(216, 244)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Utilisateurs déclarés"
        '
        'LstClient
        '
        Me.LstClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstClient.FormattingEnabled = True
        Me.LstClient.Location = New System.Drawing.Point(3, 16)
        Me.LstClient.Name = "LstClient"
        Me.LstClient.Size = New System.Drawing.Size(210, 199)
        Me.LstClient.Sorted = True
        Me.LstClient.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.LstClient, "Liste des clients déclarés")
        '
        'Panel1
        '
        Panel1.Controls.Add(Me.TxtActPseudo)
        Panel1.Controls.Add(Me.CmdChangePseudo)
        Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Panel1.Location = New System.Drawing.Point(3, 221)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(210, 20)
        Panel1.TabIndex = 0
        '
        'TxtActPseudo
        '
        Me.TxtActPseudo.BackColor = System.Drawing.SystemColors.Window
        Me.TxtActPseudo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtActPseudo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtActPseudo.Location = New System.Drawing.Point(0, 0)
        Me.TxtActPseudo.Name = "TxtActPseudo"
        Me.TxtActPseudo.ReadOnly = True
        Me.TxtActPseudo.Size = New System.Drawing.Size(180, 20)
        Me.TxtActPseudo.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TxtActPseudo, "Pseudonyme actuel")
        '
        'CmdChangePseudo
        '
        Me.CmdChangePseudo.Dock = System.Windows.Forms.DockStyle.Right
        Me.CmdChangePseudo.Location = New System.Drawing.Point(180, 0)
        Me.CmdChangePseudo.Name = "CmdChangePseudo"
        Me.CmdChangePseudo.Size = New System.Drawing.Size(30, 20)
        Me.CmdChangePseudo.TabIndex = 0
        Me.CmdChangePseudo.Text = "..."
        Me.ToolTip1.SetToolTip(Me.CmdChangePseudo, "Changer de pseudo")
        Me.CmdChangePseudo.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 5
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        TableLayoutPanel1.Controls.Add(Me.CmdMsgPrevious, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.CmdMsgReply, 1, 0)
        TableLayoutPanel1.Controls.Add(Me.CmdMsgNext, 4, 0)
        TableLayoutPanel1.Controls.Add(Me.CmdOption, 2, 0)
        TableLayoutPanel1.Controls.Add(Me.CmdMsgDel, 3, 0)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(221, 32)
        TableLayoutPanel1.TabIndex = 0
        '
        'CmdMsgPrevious
        '
        Me.CmdMsgPrevious.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdMsgPrevious.Enabled = False
        Me.CmdMsgPrevious.Image = Global.ElveVel.My.Resources.Resources.Previous
        Me.CmdMsgPrevious.Location = New System.Drawing.Point(3, 3)
        Me.CmdMsgPrevious.Name = "CmdMsgPrevious"
        Me.CmdMsgPrevious.Size = New System.Drawing.Size(38, 26)
        Me.CmdMsgPrevious.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CmdMsgPrevious, "Message précédent")
        Me.CmdMsgPrevious.UseVisualStyleBackColor = True
        '
        'CmdMsgReply
        '
        Me.CmdMsgReply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdMsgReply.Image = Global.ElveVel.My.Resources.Resources.Reply
        Me.CmdMsgReply.Location = New System.Drawing.Point(47, 3)
        Me.CmdMsgReply.Name = "CmdMsgReply"
        Me.CmdMsgReply.Size = New System.Drawing.Size(38, 26)
        Me.CmdMsgReply.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CmdMsgReply, "Répondre/rédiger un message")
        Me.CmdMsgReply.UseVisualStyleBackColor = True
        '
        'CmdMsgNext
        '
        Me.CmdMsgNext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdMsgNext.Enabled = False
        Me.CmdMsgNext.Image = Global.ElveVel.My.Resources.Resources._Next
        Me.CmdMsgNext.Location = New System.Drawing.Point(179, 3)
        Me.CmdMsgNext.Name = "CmdMsgNext"
        Me.CmdMsgNext.Size = New System.Drawing.Size(39, 26)
        Me.CmdMsgNext.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CmdMsgNext, "Message suivant")
        Me.CmdMsgNext.UseVisualStyleBackColor = True
        '
        'CmdOption
        '
        Me.CmdOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdOption.Image = Global.ElveVel.My.Resources.Resources._Option
        Me.CmdOption.Location = New System.Drawing.Point(91, 3)
        Me.CmdOption.Name = "CmdOption"
        Me.CmdOption.Size = New System.Drawing.Size(38, 26)
        Me.CmdOption.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CmdOption, "Options")
        Me.CmdOption.UseVisualStyleBackColor = True
        '
        'CmdMsgDel
        '
        Me.CmdMsgDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdMsgDel.Enabled = False
        Me.CmdMsgDel.Image = Global.ElveVel.My.Resources.Resources.Del
        Me.CmdMsgDel.Location = New System.Drawing.Point(135, 3)
        Me.CmdMsgDel.Name = "CmdMsgDel"
        Me.CmdMsgDel.Size = New System.Drawing.Size(38, 26)
        Me.CmdMsgDel.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.CmdMsgDel, "Suppression du message")
        Me.CmdMsgDel.UseVisualStyleBackColor = True
        '
        'Evt
        '
        Evt.Dock = System.Windows.Forms.DockStyle.Fill
        Evt.Location = New System.Drawing.Point(3, 16)
        Evt.Name = "Evt"
        Evt.Size = New System.Drawing.Size(437, 84)
        Evt.TabIndex = 0
        '
        'CtxMnuTray
        '
        CtxMnuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CtxMnuTrayShow, Me.CtxMnuTrayClose})
        CtxMnuTray.Name = "CtxMnuTray"
        CtxMnuTray.ShowImageMargin = False
        CtxMnuTray.Size = New System.Drawing.Size(135, 70)
        '
        'CtxMnuTrayShow
        '
        Me.CtxMnuTrayShow.Name = "CtxMnuTrayShow"
        Me.CtxMnuTrayShow.Size = New System.Drawing.Size(134, 22)
        Me.CtxMnuTrayShow.Text = "&Afficher/Masquer"
        '
        'CtxMnuTrayClose
        '
        Me.CtxMnuTrayClose.Name = "CtxMnuTrayClose"
        Me.CtxMnuTrayClose.Size = New System.Drawing.Size(134, 22)
        Me.CtxMnuTrayClose.Text = "&Fermer"
        '
        'GPMsg
        '
        Me.GPMsg.Controls.Add(Me.TxtMessage)
        Me.GPMsg.Controls.Add(Me.LblMsg)
        Me.GPMsg.Controls.Add(TableLayoutPanel1)
        Me.GPMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GPMsg.Location = New System.Drawing.Point(0, 0)
        Me.GPMsg.Name = "GPMsg"
        Me.GPMsg.Size = New System.Drawing.Size(227, 244)
        Me.GPMsg.TabIndex = 1
        Me.GPMsg.TabStop = False
        Me.GPMsg.Tag = "Messages ({0}/{1})"
        Me.GPMsg.Text = "Messages"
        '
        'TxtMessage
        '
        Me.TxtMessage.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMessage.Location = New System.Drawing.Point(3, 68)
        Me.TxtMessage.Multiline = True
        Me.TxtMessage.Name = "TxtMessage"
        Me.TxtMessage.ReadOnly = True
        Me.TxtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtMessage.Size = New System.Drawing.Size(221, 173)
        Me.TxtMessage.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtMessage, "Message envoyé")
        '
        'LblMsg
        '
        Me.LblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblMsg.Location = New System.Drawing.Point(3, 48)
        Me.LblMsg.Name = "LblMsg"
        Me.LblMsg.Size = New System.Drawing.Size(221, 20)
        Me.LblMsg.TabIndex = 0
        Me.LblMsg.Tag = "{0}, source : {1}"
        Me.LblMsg.Text = "Aucun message"
        Me.LblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GPLog
        '
        Me.GPLog.Controls.Add(Evt)
        Me.GPLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GPLog.Location = New System.Drawing.Point(0, 244)
        Me.GPLog.Name = "GPLog"
        Me.GPLog.Size = New System.Drawing.Size(443, 103)
        Me.GPLog.TabIndex = 2
        Me.GPLog.TabStop = False
        Me.GPLog.Text = "Journal"
        '
        'NI
        '
        Me.NI.ContextMenuStrip = CtxMnuTray
        Me.NI.Text = "NotifyIcon1"
        Me.NI.Visible = True
        '
        'TRefresh
        '
        Me.TRefresh.Interval = 1000
        '
        'FrmPrinc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 347)
        Me.Controls.Add(Me.GPMsg)
        Me.Controls.Add(GroupBox1)
        Me.Controls.Add(Me.GPLog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FrmPrinc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ElveVel V1.03 (contact@mail.example Fr/En)"
        GroupBox1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        TableLayoutPanel1.ResumeLayout(False)
        CtxMnuTray.ResumeLayout(False)
        Me.GPMsg.ResumeLayout(False)
        Me.GPMsg.PerformLayout()
        Me.GPLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GPLog As System.Windows.Forms.GroupBox
    Friend WithEvents LstClient As System.Windows.Forms.ListBox
    Friend WithEvents TxtActPseudo As System.Windows.Forms.TextBox
    Friend WithEvents CmdChangePseudo As System.Windows.Forms.Button
    Friend WithEvents TxtMessage As System.Windows.Forms.TextBox
    Friend WithEvents CmdMsgPrevious As System.Windows.Forms.Button
    Friend WithEvents CmdMsgReply As System.Windows.Forms.Button
    Friend WithEvents CmdMsgNext As System.Windows.Forms.Button
    Friend WithEvents CmdOption As System.Windows.Forms.Button
    Friend WithEvents CmdMsgDel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NI As System.Windows.Forms.NotifyIcon
    Friend WithEvents LblMsg As System.Windows.Forms.Label
    Friend WithEvents GPMsg As System.Windows.Forms.GroupBox
    Friend WithEvents TRefresh As System.Windows.Forms.Timer
    Friend WithEvents CtxMnuTrayShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CtxMnuTrayClose As System.Windows.Forms.ToolStripMenuItem
End Class
