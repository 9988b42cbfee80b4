<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlPopMsg
    Inherits ElveVel.CtlPopBase

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub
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
    'Peut être modifié à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtMsg = New System.Windows.Forms.TextBox
        Me.LblSender = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TxtMsg
        '
        Me.TxtMsg.BackColor = System.Drawing.SystemColors.Window
        Me.TxtMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMsg.Location = New System.Drawing.Point(0, 13)
        Me.TxtMsg.Multiline = True
        Me.TxtMsg.Name = "TxtMsg"
        Me.TxtMsg.ReadOnly = True
        Me.TxtMsg.Size = New System.Drawing.Size(150, 137)
        Me.TxtMsg.TabIndex = 0
        '
        'LblSender
        '
        Me.LblSender.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblSender.Location = New System.Drawing.Point(0, 0)
        Me.LblSender.Name = "LblSender"
        Me.LblSender.Size = New System.Drawing.Size(150, 13)
        Me.LblSender.TabIndex = 1
        Me.LblSender.Text = "Label1"
        Me.LblSender.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CtlPopMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TxtMsg)
        Me.Controls.Add(Me.LblSender)
        Me.Name = "CtlPopMsg"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtMsg As System.Windows.Forms.TextBox
    Friend WithEvents LblSender As System.Windows.Forms.Label

End Class
