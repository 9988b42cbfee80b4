<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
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
        Me.components = New System.ComponentModel.Container
        Dim GroupBox1 As System.Windows.Forms.GroupBox
        Dim Label1 As System.Windows.Forms.Label
        Dim GroupBox2 As System.Windows.Forms.GroupBox
        Dim Label4 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim GroupBox3 As System.Windows.Forms.GroupBox
        Dim FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
        Dim Label5 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim GroupBox4 As System.Windows.Forms.GroupBox
        Dim Panel5 As System.Windows.Forms.Panel
        Dim Label11 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Panel4 As System.Windows.Forms.Panel
        Dim Label9 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim GroupBox5 As System.Windows.Forms.GroupBox
        Me.TxtPseudo = New System.Windows.Forms.TextBox
        Me.ChkShowIP = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UDDel = New System.Windows.Forms.NumericUpDown
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.UDInterval = New System.Windows.Forms.NumericUpDown
        Me.ChkPopMsg = New System.Windows.Forms.CheckBox
        Me.ChkPopAck = New System.Windows.Forms.CheckBox
        Me.ChkPopNew = New System.Windows.Forms.CheckBox
        Me.ChkPopRmv = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TBPopOpacity = New System.Windows.Forms.TrackBar
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.UDPopDelay = New System.Windows.Forms.NumericUpDown
        Me.UDIPTTL = New System.Windows.Forms.NumericUpDown
        Me.UDIPPort = New System.Windows.Forms.NumericUpDown
        Me.UDIP4 = New System.Windows.Forms.NumericUpDown
        Me.UDIP3 = New System.Windows.Forms.NumericUpDown
        Me.UDIP2 = New System.Windows.Forms.NumericUpDown
        Me.UDIP1 = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ChkSndDeconnect = New System.Windows.Forms.CheckBox
        Me.ChkSndConnect = New System.Windows.Forms.CheckBox
        Me.ChkSndRmvClnt = New System.Windows.Forms.CheckBox
        Me.ChkSndAddClnt = New System.Windows.Forms.CheckBox
        Me.ChkSndAck = New System.Windows.Forms.CheckBox
        Me.ChkSndMsg = New System.Windows.Forms.CheckBox
        Me.CmdSound = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkLog = New System.Windows.Forms.CheckBox
        Me.CmdOK = New System.Windows.Forms.Button
        Me.CmdCancel = New System.Windows.Forms.Button
        GroupBox1 = New System.Windows.Forms.GroupBox
        Label1 = New System.Windows.Forms.Label
        GroupBox2 = New System.Windows.Forms.GroupBox
        Label4 = New System.Windows.Forms.Label
        Label3 = New System.Windows.Forms.Label
        Label2 = New System.Windows.Forms.Label
        GroupBox3 = New System.Windows.Forms.GroupBox
        FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Label5 = New System.Windows.Forms.Label
        Label13 = New System.Windows.Forms.Label
        Label12 = New System.Windows.Forms.Label
        GroupBox4 = New System.Windows.Forms.GroupBox
        Panel5 = New System.Windows.Forms.Panel
        Label11 = New System.Windows.Forms.Label
        Label10 = New System.Windows.Forms.Label
        Panel4 = New System.Windows.Forms.Panel
        Label9 = New System.Windows.Forms.Label
        Label8 = New System.Windows.Forms.Label
        Label7 = New System.Windows.Forms.Label
        Label6 = New System.Windows.Forms.Label
        GroupBox5 = New System.Windows.Forms.GroupBox
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.UDDel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.UDInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupBox3.SuspendLayout()
        FlowLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.TBPopOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.UDPopDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupBox4.SuspendLayout()
        Panel5.SuspendLayout()
        CType(Me.UDIPTTL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDIPPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel4.SuspendLayout()
        CType(Me.UDIP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDIP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDIP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDIP1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupBox5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(Me.TxtPseudo)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(Me.ChkShowIP)
        GroupBox1.Location = New System.Drawing.Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(161, 56)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Pseudo"
        '
        'TxtPseudo
        '
        Me.TxtPseudo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPseudo.Location = New System.Drawing.Point(52, 16)
        Me.TxtPseudo.Name = "TxtPseudo"
        Me.TxtPseudo.Size = New System.Drawing.Size(106, 20)
        Me.TxtPseudo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtPseudo, "Votre pseudo")
        '
        'Label1
        '
        Label1.Dock = System.Windows.Forms.DockStyle.Left
        Label1.Location = New System.Drawing.Point(3, 16)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(49, 20)
        Label1.TabIndex = 1
        Label1.Text = "Pseudo :"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkShowIP
        '
        Me.ChkShowIP.AutoSize = True
        Me.ChkShowIP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ChkShowIP.Location = New System.Drawing.Point(3, 36)
        Me.ChkShowIP.Name = "ChkShowIP"
        Me.ChkShowIP.Size = New System.Drawing.Size(155, 17)
        Me.ChkShowIP.TabIndex = 0
        Me.ChkShowIP.Text = "Voir l'adresse IP des clients"
        Me.ToolTip1.SetToolTip(Me.ChkShowIP, "Indique si le pseudo du client est affcihé avec son IP")
        Me.ChkShowIP.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(Me.Panel2)
        GroupBox2.Controls.Add(Me.Panel1)
        GroupBox2.Location = New System.Drawing.Point(3, 65)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(161, 63)
        GroupBox2.TabIndex = 1
        GroupBox2.TabStop = False
        GroupBox2.Text = "Rafraichissement"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UDDel)
        Me.Panel2.Controls.Add(Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(155, 23)
        Me.Panel2.TabIndex = 1
        '
        'UDDel
        '
        Me.UDDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UDDel.Location = New System.Drawing.Point(71, 0)
        Me.UDDel.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UDDel.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.UDDel.Name = "UDDel"
        Me.UDDel.Size = New System.Drawing.Size(84, 20)
        Me.UDDel.TabIndex = 1
        Me.UDDel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.UDDel, "Nombre de rafraichissement avant de suppression (conseillé 3)")
        Me.UDDel.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label4
        '
        Label4.Dock = System.Windows.Forms.DockStyle.Left
        Label4.Location = New System.Drawing.Point(0, 0)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(71, 23)
        Label4.TabIndex = 0
        Label4.Text = "Suppression :"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UDInterval)
        Me.Panel1.Controls.Add(Label3)
        Me.Panel1.Controls.Add(Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(155, 22)
        Me.Panel1.TabIndex = 0
        '
        'UDInterval
        '
        Me.UDInterval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UDInterval.Location = New System.Drawing.Point(56, 0)
        Me.UDInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.UDInterval.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UDInterval.Name = "UDInterval"
        Me.UDInterval.Size = New System.Drawing.Size(75, 20)
        Me.UDInterval.TabIndex = 2
        Me.UDInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.UDInterval, "Interval entre 2  rafraichissement")
        Me.UDInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label3
        '
        Label3.Dock = System.Windows.Forms.DockStyle.Right
        Label3.Location = New System.Drawing.Point(131, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(24, 22)
        Label3.TabIndex = 1
        Label3.Text = "sec"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Label2.Dock = System.Windows.Forms.DockStyle.Left
        Label2.Location = New System.Drawing.Point(0, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(56, 22)
        Label2.TabIndex = 0
        Label2.Text = "Intervalle :"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(FlowLayoutPanel1)
        GroupBox3.Location = New System.Drawing.Point(167, 3)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(324, 100)
        GroupBox3.TabIndex = 2
        GroupBox3.TabStop = False
        GroupBox3.Text = "Popups"
        '
        'FlowLayoutPanel1
        '
        FlowLayoutPanel1.Controls.Add(Me.ChkPopMsg)
        FlowLayoutPanel1.Controls.Add(Me.ChkPopAck)
        FlowLayoutPanel1.Controls.Add(Me.ChkPopNew)
        FlowLayoutPanel1.Controls.Add(Me.ChkPopRmv)
        FlowLayoutPanel1.Controls.Add(Me.Panel3)
        FlowLayoutPanel1.Controls.Add(Me.Panel6)
        FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        FlowLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New System.Drawing.Size(318, 81)
        FlowLayoutPanel1.TabIndex = 0
        '
        'ChkPopMsg
        '
        Me.ChkPopMsg.AutoSize = True
        Me.ChkPopMsg.Location = New System.Drawing.Point(3, 3)
        Me.ChkPopMsg.Name = "ChkPopMsg"
        Me.ChkPopMsg.Size = New System.Drawing.Size(74, 17)
        Me.ChkPopMsg.TabIndex = 0
        Me.ChkPopMsg.Text = "Messages"
        Me.ToolTip1.SetToolTip(Me.ChkPopMsg, "Affiche une popup à l'arrivée d'un message")
        Me.ChkPopMsg.UseVisualStyleBackColor = True
        '
        'ChkPopAck
        '
        Me.ChkPopAck.AutoSize = True
        Me.ChkPopAck.Location = New System.Drawing.Point(83, 3)
        Me.ChkPopAck.Name = "ChkPopAck"
        Me.ChkPopAck.Size = New System.Drawing.Size(88, 17)
        Me.ChkPopAck.TabIndex = 1
        Me.ChkPopAck.Text = "Acquittement"
        Me.ToolTip1.SetToolTip(Me.ChkPopAck, "Affiche une popup à l'arrivée d'un acquittement")
        Me.ChkPopAck.UseVisualStyleBackColor = True
        '
        'ChkPopNew
        '
        Me.ChkPopNew.AutoSize = True
        Me.ChkPopNew.Location = New System.Drawing.Point(177, 3)
        Me.ChkPopNew.Name = "ChkPopNew"
        Me.ChkPopNew.Size = New System.Drawing.Size(70, 17)
        Me.ChkPopNew.TabIndex = 2
        Me.ChkPopNew.Text = "Nouveau"
        Me.ToolTip1.SetToolTip(Me.ChkPopNew, "Affiche une popup à la détection d'un nouveau client")
        Me.ChkPopNew.UseVisualStyleBackColor = True
        '
        'ChkPopRmv
        '
        Me.ChkPopRmv.AutoSize = True
        Me.ChkPopRmv.Location = New System.Drawing.Point(253, 3)
        Me.ChkPopRmv.Name = "ChkPopRmv"
        Me.ChkPopRmv.Size = New System.Drawing.Size(57, 17)
        Me.ChkPopRmv.TabIndex = 3
        Me.ChkPopRmv.Text = "Retrait"
        Me.ToolTip1.SetToolTip(Me.ChkPopRmv, "Affiche une popup lors de la déconnexion d'un client")
        Me.ChkPopRmv.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TBPopOpacity)
        Me.Panel3.Controls.Add(Label5)
        Me.Panel3.Location = New System.Drawing.Point(3, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(307, 27)
        Me.Panel3.TabIndex = 4
        '
        'TBPopOpacity
        '
        Me.TBPopOpacity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBPopOpacity.Location = New System.Drawing.Point(111, 0)
        Me.TBPopOpacity.Maximum = 100
        Me.TBPopOpacity.Minimum = 10
        Me.TBPopOpacity.Name = "TBPopOpacity"
        Me.TBPopOpacity.Size = New System.Drawing.Size(196, 27)
        Me.TBPopOpacity.TabIndex = 1
        Me.TBPopOpacity.TickFrequency = 5
        Me.ToolTip1.SetToolTip(Me.TBPopOpacity, "Indique l'opacité des popups")
        Me.TBPopOpacity.Value = 10
        '
        'Label5
        '
        Label5.Dock = System.Windows.Forms.DockStyle.Left
        Label5.Location = New System.Drawing.Point(0, 0)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(111, 27)
        Label5.TabIndex = 0
        Label5.Text = "Opacité des fenêtres :"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.UDPopDelay)
        Me.Panel6.Controls.Add(Label13)
        Me.Panel6.Controls.Add(Label12)
        Me.Panel6.Location = New System.Drawing.Point(3, 59)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(191, 20)
        Me.Panel6.TabIndex = 5
        '
        'UDPopDelay
        '
        Me.UDPopDelay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UDPopDelay.Location = New System.Drawing.Point(95, 0)
        Me.UDPopDelay.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.UDPopDelay.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UDPopDelay.Name = "UDPopDelay"
        Me.UDPopDelay.Size = New System.Drawing.Size(43, 20)
        Me.UDPopDelay.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.UDPopDelay, "Durée durant laquelle les popups restent affichées")
        Me.UDPopDelay.Value = New Decimal(New Integer() {180, 0, 0, 0})
        '
        'Label13
        '
        Label13.Dock = System.Windows.Forms.DockStyle.Right
        Label13.Location = New System.Drawing.Point(138, 0)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(53, 20)
        Label13.TabIndex = 1
        Label13.Text = "secondes"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Label12.Dock = System.Windows.Forms.DockStyle.Left
        Label12.Location = New System.Drawing.Point(0, 0)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(95, 20)
        Label12.TabIndex = 0
        Label12.Text = "Délai des popups :"
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        GroupBox4.Controls.Add(Panel5)
        GroupBox4.Controls.Add(Panel4)
        GroupBox4.Location = New System.Drawing.Point(167, 104)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New System.Drawing.Size(324, 58)
        GroupBox4.TabIndex = 3
        GroupBox4.TabStop = False
        GroupBox4.Text = "Paramètres IP"
        '
        'Panel5
        '
        Panel5.Controls.Add(Me.UDIPTTL)
        Panel5.Controls.Add(Label11)
        Panel5.Controls.Add(Me.UDIPPort)
        Panel5.Controls.Add(Label10)
        Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Panel5.Location = New System.Drawing.Point(3, 36)
        Panel5.Name = "Panel5"
        Panel5.Size = New System.Drawing.Size(318, 20)
        Panel5.TabIndex = 1
        '
        'UDIPTTL
        '
        Me.UDIPTTL.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIPTTL.Location = New System.Drawing.Point(173, 0)
        Me.UDIPTTL.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UDIPTTL.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UDIPTTL.Name = "UDIPTTL"
        Me.UDIPTTL.Size = New System.Drawing.Size(44, 20)
        Me.UDIPTTL.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.UDIPTTL, "TTL, évitez de modifier ce paramètre")
        Me.UDIPTTL.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label11
        '
        Label11.Dock = System.Windows.Forms.DockStyle.Left
        Label11.Location = New System.Drawing.Point(134, 0)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(39, 20)
        Label11.TabIndex = 4
        Label11.Text = ", TTL :"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UDIPPort
        '
        Me.UDIPPort.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIPPort.Location = New System.Drawing.Point(76, 0)
        Me.UDIPPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.UDIPPort.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.UDIPPort.Name = "UDIPPort"
        Me.UDIPPort.Size = New System.Drawing.Size(58, 20)
        Me.UDIPPort.TabIndex = 1
        Me.UDIPPort.ThousandsSeparator = True
        Me.ToolTip1.SetToolTip(Me.UDIPPort, "Port d'écoute (7000 par défaut)")
        Me.UDIPPort.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label10
        '
        Label10.Dock = System.Windows.Forms.DockStyle.Left
        Label10.Location = New System.Drawing.Point(0, 0)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(76, 20)
        Label10.TabIndex = 0
        Label10.Text = "Port d'écoute :"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Panel4.Controls.Add(Me.UDIP4)
        Panel4.Controls.Add(Label9)
        Panel4.Controls.Add(Me.UDIP3)
        Panel4.Controls.Add(Label8)
        Panel4.Controls.Add(Me.UDIP2)
        Panel4.Controls.Add(Label7)
        Panel4.Controls.Add(Me.UDIP1)
        Panel4.Controls.Add(Label6)
        Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Panel4.Location = New System.Drawing.Point(3, 16)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(318, 20)
        Panel4.TabIndex = 0
        '
        'UDIP4
        '
        Me.UDIP4.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIP4.Location = New System.Drawing.Point(229, 0)
        Me.UDIP4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UDIP4.Name = "UDIP4"
        Me.UDIP4.Size = New System.Drawing.Size(45, 20)
        Me.UDIP4.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.UDIP4, "Indique l'adresse IP utilisée pour communiquer :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Broadcast : 255.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multicast : 224.0.0.0 à 239.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consultez la documentation.")
        Me.UDIP4.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label9
        '
        Label9.Dock = System.Windows.Forms.DockStyle.Left
        Label9.Location = New System.Drawing.Point(219, 0)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(10, 20)
        Label9.TabIndex = 6
        Label9.Text = "."
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UDIP3
        '
        Me.UDIP3.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIP3.Location = New System.Drawing.Point(174, 0)
        Me.UDIP3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UDIP3.Name = "UDIP3"
        Me.UDIP3.Size = New System.Drawing.Size(45, 20)
        Me.UDIP3.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.UDIP3, "Indique l'adresse IP utilisée pour communiquer :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Broadcast : 255.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multicast : 224.0.0.0 à 239.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consultez la documentation.")
        Me.UDIP3.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label8
        '
        Label8.Dock = System.Windows.Forms.DockStyle.Left
        Label8.Location = New System.Drawing.Point(164, 0)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(10, 20)
        Label8.TabIndex = 4
        Label8.Text = "."
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UDIP2
        '
        Me.UDIP2.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIP2.Location = New System.Drawing.Point(119, 0)
        Me.UDIP2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UDIP2.Name = "UDIP2"
        Me.UDIP2.Size = New System.Drawing.Size(45, 20)
        Me.UDIP2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.UDIP2, "Indique l'adresse IP utilisée pour communiquer :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Broadcast : 255.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multicast : 224.0.0.0 à 239.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consultez la documentation.")
        Me.UDIP2.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label7
        '
        Label7.Dock = System.Windows.Forms.DockStyle.Left
        Label7.Location = New System.Drawing.Point(109, 0)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(10, 20)
        Label7.TabIndex = 2
        Label7.Text = "."
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UDIP1
        '
        Me.UDIP1.Dock = System.Windows.Forms.DockStyle.Left
        Me.UDIP1.Location = New System.Drawing.Point(64, 0)
        Me.UDIP1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.UDIP1.Minimum = New Decimal(New Integer() {224, 0, 0, 0})
        Me.UDIP1.Name = "UDIP1"
        Me.UDIP1.Size = New System.Drawing.Size(45, 20)
        Me.UDIP1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.UDIP1, "Indique l'adresse IP utilisée pour communiquer :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Broadcast : 255.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multicast : 224.0.0.0 à 239.255.255.255" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Consultez la documentation.")
        Me.UDIP1.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label6
        '
        Label6.Dock = System.Windows.Forms.DockStyle.Left
        Label6.Location = New System.Drawing.Point(0, 0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(64, 20)
        Label6.TabIndex = 0
        Label6.Text = "Adresse IP :"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        GroupBox5.Controls.Add(Me.TableLayoutPanel1)
        GroupBox5.Location = New System.Drawing.Point(3, 163)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(197, 118)
        GroupBox5.TabIndex = 7
        GroupBox5.TabStop = False
        GroupBox5.Text = "Sons"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndDeconnect, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndConnect, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndRmvClnt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndAddClnt, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndAck, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkSndMsg, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmdSound, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(191, 99)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ChkSndDeconnect
        '
        Me.ChkSndDeconnect.AutoSize = True
        Me.ChkSndDeconnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndDeconnect.Location = New System.Drawing.Point(98, 49)
        Me.ChkSndDeconnect.Name = "ChkSndDeconnect"
        Me.ChkSndDeconnect.Size = New System.Drawing.Size(90, 17)
        Me.ChkSndDeconnect.TabIndex = 5
        Me.ChkSndDeconnect.Text = "Déconnexion"
        Me.ToolTip1.SetToolTip(Me.ChkSndDeconnect, "Joue un son lors de la perte de la connexion réseau")
        Me.ChkSndDeconnect.UseVisualStyleBackColor = True
        '
        'ChkSndConnect
        '
        Me.ChkSndConnect.AutoSize = True
        Me.ChkSndConnect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndConnect.Location = New System.Drawing.Point(3, 49)
        Me.ChkSndConnect.Name = "ChkSndConnect"
        Me.ChkSndConnect.Size = New System.Drawing.Size(89, 17)
        Me.ChkSndConnect.TabIndex = 4
        Me.ChkSndConnect.Text = "Connexion"
        Me.ToolTip1.SetToolTip(Me.ChkSndConnect, "Joue un son lors de la connexion au réseau")
        Me.ChkSndConnect.UseVisualStyleBackColor = True
        '
        'ChkSndRmvClnt
        '
        Me.ChkSndRmvClnt.AutoSize = True
        Me.ChkSndRmvClnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndRmvClnt.Location = New System.Drawing.Point(98, 26)
        Me.ChkSndRmvClnt.Name = "ChkSndRmvClnt"
        Me.ChkSndRmvClnt.Size = New System.Drawing.Size(90, 17)
        Me.ChkSndRmvClnt.TabIndex = 3
        Me.ChkSndRmvClnt.Text = "Retrait"
        Me.ToolTip1.SetToolTip(Me.ChkSndRmvClnt, "Joue un son au retrait d'un client")
        Me.ChkSndRmvClnt.UseVisualStyleBackColor = True
        '
        'ChkSndAddClnt
        '
        Me.ChkSndAddClnt.AutoSize = True
        Me.ChkSndAddClnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndAddClnt.Location = New System.Drawing.Point(3, 26)
        Me.ChkSndAddClnt.Name = "ChkSndAddClnt"
        Me.ChkSndAddClnt.Size = New System.Drawing.Size(89, 17)
        Me.ChkSndAddClnt.TabIndex = 2
        Me.ChkSndAddClnt.Text = "Nouveau"
        Me.ToolTip1.SetToolTip(Me.ChkSndAddClnt, "Joue un son lors de la détection d'un nouveau client")
        Me.ChkSndAddClnt.UseVisualStyleBackColor = True
        '
        'ChkSndAck
        '
        Me.ChkSndAck.AutoSize = True
        Me.ChkSndAck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndAck.Location = New System.Drawing.Point(98, 3)
        Me.ChkSndAck.Name = "ChkSndAck"
        Me.ChkSndAck.Size = New System.Drawing.Size(90, 17)
        Me.ChkSndAck.TabIndex = 1
        Me.ChkSndAck.Text = "Acquittement"
        Me.ToolTip1.SetToolTip(Me.ChkSndAck, "Joue un son à l'arrivée d'un acquittement")
        Me.ChkSndAck.UseVisualStyleBackColor = True
        '
        'ChkSndMsg
        '
        Me.ChkSndMsg.AutoSize = True
        Me.ChkSndMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkSndMsg.Location = New System.Drawing.Point(3, 3)
        Me.ChkSndMsg.Name = "ChkSndMsg"
        Me.ChkSndMsg.Size = New System.Drawing.Size(89, 17)
        Me.ChkSndMsg.TabIndex = 0
        Me.ChkSndMsg.Text = "Messages"
        Me.ToolTip1.SetToolTip(Me.ChkSndMsg, "Joue un son à l'arrivée d'un message")
        Me.ChkSndMsg.UseVisualStyleBackColor = True
        '
        'CmdSound
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.CmdSound, 2)
        Me.CmdSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdSound.Location = New System.Drawing.Point(3, 72)
        Me.CmdSound.Name = "CmdSound"
        Me.CmdSound.Size = New System.Drawing.Size(185, 24)
        Me.CmdSound.TabIndex = 6
        Me.CmdSound.Text = "&Sons"
        Me.ToolTip1.SetToolTip(Me.CmdSound, "Modifie les sons")
        Me.CmdSound.UseVisualStyleBackColor = True
        '
        'ChkLog
        '
        Me.ChkLog.AutoSize = True
        Me.ChkLog.Location = New System.Drawing.Point(0, 141)
        Me.ChkLog.Name = "ChkLog"
        Me.ChkLog.Size = New System.Drawing.Size(164, 17)
        Me.ChkLog.TabIndex = 6
        Me.ChkLog.Text = "Voir les événements journaux"
        Me.ToolTip1.SetToolTip(Me.ChkLog, "Affiche ou masque  le retour des journeaux (voir la documentation)")
        Me.ChkLog.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdOK.Location = New System.Drawing.Point(215, 205)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(110, 32)
        Me.CmdOK.TabIndex = 4
        Me.CmdOK.Text = "&Valider"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'CmdCancel
        '
        Me.CmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Location = New System.Drawing.Point(366, 205)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(110, 32)
        Me.CmdCancel.TabIndex = 5
        Me.CmdCancel.Text = "&Annuler"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'FrmOptions
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(491, 282)
        Me.Controls.Add(GroupBox5)
        Me.Controls.Add(Me.ChkLog)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(GroupBox4)
        Me.Controls.Add(GroupBox3)
        Me.Controls.Add(GroupBox2)
        Me.Controls.Add(GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.UDDel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.UDInterval, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox3.ResumeLayout(False)
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.TBPopOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.UDPopDelay, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox4.ResumeLayout(False)
        Panel5.ResumeLayout(False)
        CType(Me.UDIPTTL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDIPPort, System.ComponentModel.ISupportInitialize).EndInit()
        Panel4.ResumeLayout(False)
        CType(Me.UDIP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDIP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDIP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDIP1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtPseudo As System.Windows.Forms.TextBox
    Friend WithEvents ChkShowIP As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UDDel As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ChkPopMsg As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPopAck As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPopNew As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPopRmv As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TBPopOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents UDIP4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDIP3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDIP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDIP1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDIPPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents UDIPTTL As System.Windows.Forms.NumericUpDown
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents ChkLog As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents UDPopDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkSndMsg As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSndAck As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSndAddClnt As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSndRmvClnt As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSndConnect As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSndDeconnect As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmdSound As System.Windows.Forms.Button
End Class
