Option Explicit On
Option Strict On
Option Infer Off

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CtlSons
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.OptDef = New System.Windows.Forms.RadioButton()
        Me.OptPerso = New System.Windows.Forms.RadioButton()
        Me.CmdPlay = New System.Windows.Forms.Button()
        Me.TxtFile = New System.Windows.Forms.TextBox()
        Me.CmdBrowse = New System.Windows.Forms.Button()
        Me.GP = New System.Windows.Forms.GroupBox()
        Me.DiagOpen = New System.Windows.Forms.OpenFileDialog()
        Dim FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Dim Label1 As System.Windows.Forms.Label
        Dim Panel1 As System.Windows.Forms.Panel = New System.Windows.Forms.Panel()
        Label1 = New System.Windows.Forms.Label()
        FlowLayoutPanel1.SuspendLayout()
        Panel1.SuspendLayout()
        Me.GP.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        FlowLayoutPanel1.Controls.Add(Me.OptDef)
        FlowLayoutPanel1.Controls.Add(Me.OptPerso)
        FlowLayoutPanel1.Controls.Add(Me.CmdPlay)
        FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        FlowLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New System.Drawing.Size(329, 26)
        FlowLayoutPanel1.TabIndex = 2
        '
        'OptDef
        '
        Me.OptDef.AutoSize = True
        Me.OptDef.Location = New System.Drawing.Point(3, 3)
        Me.OptDef.Name = "OptDef"
        Me.OptDef.Size = New System.Drawing.Size(109, 17)
        Me.OptDef.TabIndex = 1
        Me.OptDef.TabStop = True
        Me.OptDef.Text = "Thème par défaut"
        Me.OptDef.UseVisualStyleBackColor = True
        '
        'OptPerso
        '
        Me.OptPerso.AutoSize = True
        Me.OptPerso.Location = New System.Drawing.Point(118, 3)
        Me.OptPerso.Name = "OptPerso"
        Me.OptPerso.Size = New System.Drawing.Size(85, 17)
        Me.OptPerso.TabIndex = 0
        Me.OptPerso.TabStop = True
        Me.OptPerso.Text = "Fichier perso"
        Me.OptPerso.UseVisualStyleBackColor = True
        '
        'CmdPlay
        '
        Me.CmdPlay.Location = New System.Drawing.Point(209, 3)
        Me.CmdPlay.Name = "CmdPlay"
        Me.CmdPlay.Size = New System.Drawing.Size(85, 21)
        Me.CmdPlay.TabIndex = 2
        Me.CmdPlay.Text = "&Jouer"
        Me.CmdPlay.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Panel1.Controls.Add(Me.TxtFile)
        Panel1.Controls.Add(Me.CmdBrowse)
        Panel1.Controls.Add(Label1)
        Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Panel1.Location = New System.Drawing.Point(3, 42)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(329, 20)
        Panel1.TabIndex = 3
        '
        'TxtFile
        '
        Me.TxtFile.BackColor = System.Drawing.SystemColors.Window
        Me.TxtFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtFile.Location = New System.Drawing.Point(44, 0)
        Me.TxtFile.Name = "TxtFile"
        Me.TxtFile.ReadOnly = True
        Me.TxtFile.Size = New System.Drawing.Size(253, 20)
        Me.TxtFile.TabIndex = 2
        '
        'CmdBrowse
        '
        Me.CmdBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.CmdBrowse.Location = New System.Drawing.Point(297, 0)
        Me.CmdBrowse.Name = "CmdBrowse"
        Me.CmdBrowse.Size = New System.Drawing.Size(32, 20)
        Me.CmdBrowse.TabIndex = 1
        Me.CmdBrowse.Text = "..."
        Me.CmdBrowse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.Dock = System.Windows.Forms.DockStyle.Left
        Label1.Location = New System.Drawing.Point(0, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(44, 20)
        Label1.TabIndex = 0
        Label1.Text = "Fichier :"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GP
        '
        Me.GP.Controls.Add(FlowLayoutPanel1)
        Me.GP.Controls.Add(Panel1)
        Me.GP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GP.Location = New System.Drawing.Point(0, 0)
        Me.GP.Name = "GP"
        Me.GP.Size = New System.Drawing.Size(335, 65)
        Me.GP.TabIndex = 0
        Me.GP.TabStop = False
        Me.GP.Text = "GroupBox1"
        '
        'DiagOpen
        '
        Me.DiagOpen.DefaultExt = "wav"
        Me.DiagOpen.Filter = "Fichiers son (*.wav)|*.wav"
        Me.DiagOpen.SupportMultiDottedExtensions = True
        Me.DiagOpen.Title = "Définition d'un son"
        '
        'CtlSons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GP)
        Me.Name = "CtlSons"
        Me.Size = New System.Drawing.Size(335, 65)
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel1.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        Me.GP.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GP As System.Windows.Forms.GroupBox
    Friend WithEvents OptDef As System.Windows.Forms.RadioButton
    Friend WithEvents OptPerso As System.Windows.Forms.RadioButton
    Friend WithEvents TxtFile As System.Windows.Forms.TextBox
    Friend WithEvents CmdBrowse As System.Windows.Forms.Button
    Friend WithEvents CmdPlay As System.Windows.Forms.Button
    Friend WithEvents DiagOpen As System.Windows.Forms.OpenFileDialog

End Class
