<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox_Nome = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSLabel_Stato = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Butt_1PassoBack = New System.Windows.Forms.Button()
        Me.ButtonAvvia = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OpzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AvviaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Back1PassoToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelezionaSetImmaginiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet1ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet2ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet3ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet4ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet5ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet6ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet7ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmaginiSet8ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.VediSetimmaginiToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnimazioneOnoffToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.Animazione1ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.Animazione2ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.Animazione3ToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioOnOffToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevelopersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuidaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.But_Down = New System.Windows.Forms.Button()
        Me.But_R = New System.Windows.Forms.Button()
        Me.But_L = New System.Windows.Forms.Button()
        Me.But_UP = New System.Windows.Forms.Button()
        Me.ButtRivedi = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Location = New System.Drawing.Point(18, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(369, 367)
        Me.Panel1.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'TextBox_Nome
        '
        Me.TextBox_Nome.Location = New System.Drawing.Point(369, 476)
        Me.TextBox_Nome.Name = "TextBox_Nome"
        Me.TextBox_Nome.Size = New System.Drawing.Size(121, 20)
        Me.TextBox_Nome.TabIndex = 11
        Me.TextBox_Nome.Text = "Nome_Giocatore_1"
        Me.ToolTip1.SetToolTip(Me.TextBox_Nome, "Scrivi il tuo nome quì")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLabel_Stato})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 475)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(545, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        Me.ToolTip1.SetToolTip(Me.StatusStrip1, "Per i Records Registra il tuo Nome grazie")
        '
        'TSLabel_Stato
        '
        Me.TSLabel_Stato.ForeColor = System.Drawing.Color.Red
        Me.TSLabel_Stato.Name = "TSLabel_Stato"
        Me.TSLabel_Stato.Size = New System.Drawing.Size(37, 17)
        Me.TSLabel_Stato.Text = "Stato:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(512, 452)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(33, 20)
        Me.NumericUpDown1.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "Livello Autocompletamento mosse")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Butt_1PassoBack
        '
        Me.Butt_1PassoBack.BackColor = System.Drawing.Color.Linen
        Me.Butt_1PassoBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Butt_1PassoBack.Image = My.Resources.Resources.icons8_return_48
        Me.Butt_1PassoBack.Location = New System.Drawing.Point(430, 184)
        Me.Butt_1PassoBack.Name = "Butt_1PassoBack"
        Me.Butt_1PassoBack.Size = New System.Drawing.Size(80, 80)
        Me.Butt_1PassoBack.TabIndex = 18
        Me.Butt_1PassoBack.Tag = "U"
        Me.ToolTip1.SetToolTip(Me.Butt_1PassoBack, "Un passo in dietro")
        Me.Butt_1PassoBack.UseVisualStyleBackColor = False
        '
        'ButtonAvvia
        '
        Me.ButtonAvvia.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAvvia.Location = New System.Drawing.Point(427, 131)
        Me.ButtonAvvia.Name = "ButtonAvvia"
        Me.ButtonAvvia.Size = New System.Drawing.Size(86, 49)
        Me.ButtonAvvia.TabIndex = 17
        Me.ButtonAvvia.Text = "AVVIA"
        Me.ButtonAvvia.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpzioniToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.DevelopersToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(545, 30)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OpzioniToolStripMenuItem
        '
        Me.OpzioniToolStripMenuItem.AutoSize = False
        Me.OpzioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AvviaToolStripMenuItem, Me.Back1PassoToolStrip, Me.AzzeraToolStripMenuItem, Me.EsciToolStripMenuItem})
        Me.OpzioniToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpzioniToolStripMenuItem.Name = "OpzioniToolStripMenuItem"
        Me.OpzioniToolStripMenuItem.Size = New System.Drawing.Size(94, 30)
        Me.OpzioniToolStripMenuItem.Text = "File"
        '
        'AvviaToolStripMenuItem
        '
        Me.AvviaToolStripMenuItem.AutoSize = False
        Me.AvviaToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvviaToolStripMenuItem.Name = "AvviaToolStripMenuItem"
        Me.AvviaToolStripMenuItem.ShortcutKeyDisplayString = " A"
        Me.AvviaToolStripMenuItem.Size = New System.Drawing.Size(185, 30)
        Me.AvviaToolStripMenuItem.Text = "Avvia              "
        '
        'Back1PassoToolStrip
        '
        Me.Back1PassoToolStrip.AutoSize = False
        Me.Back1PassoToolStrip.Name = "Back1PassoToolStrip"
        Me.Back1PassoToolStrip.ShortcutKeyDisplayString = "Z"
        Me.Back1PassoToolStrip.Size = New System.Drawing.Size(209, 30)
        Me.Back1PassoToolStrip.Text = "Indietro          "
        '
        'AzzeraToolStripMenuItem
        '
        Me.AzzeraToolStripMenuItem.AutoSize = False
        Me.AzzeraToolStripMenuItem.Name = "AzzeraToolStripMenuItem"
        Me.AzzeraToolStripMenuItem.ShortcutKeyDisplayString = "0"
        Me.AzzeraToolStripMenuItem.Size = New System.Drawing.Size(209, 30)
        Me.AzzeraToolStripMenuItem.Text = "Resetta           "
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.AutoSize = False
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.ShortcutKeyDisplayString = "Esc"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(209, 30)
        Me.EsciToolStripMenuItem.Text = "Esci                "
        '
        'ModificaToolStripMenuItem
        '
        Me.ModificaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelezionaSetImmaginiToolStripMenuItem, Me.AnimazioneOnoffToolStrip, Me.AudioOnOffToolStrip})
        Me.ModificaToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(90, 26)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        '
        'SelezionaSetImmaginiToolStripMenuItem
        '
        Me.SelezionaSetImmaginiToolStripMenuItem.AutoSize = False
        Me.SelezionaSetImmaginiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImmaginiSet1ToolStrip, Me.ImmaginiSet2ToolStrip, Me.ImmaginiSet3ToolStrip, Me.ImmaginiSet4ToolStrip, Me.ImmaginiSet5ToolStrip, Me.ImmaginiSet6ToolStrip, Me.ImmaginiSet7ToolStrip, Me.ImmaginiSet8ToolStrip, Me.ToolStripSeparator1, Me.VediSetimmaginiToolStrip})
        Me.SelezionaSetImmaginiToolStripMenuItem.Name = "SelezionaSetImmaginiToolStripMenuItem"
        Me.SelezionaSetImmaginiToolStripMenuItem.Size = New System.Drawing.Size(260, 30)
        Me.SelezionaSetImmaginiToolStripMenuItem.Text = "Seleziona Set Immagini"
        '
        'ImmaginiSet1ToolStrip
        '
        Me.ImmaginiSet1ToolStrip.AutoSize = False
        Me.ImmaginiSet1ToolStrip.CheckOnClick = True
        Me.ImmaginiSet1ToolStrip.Image = CType(resources.GetObject("ImmaginiSet1ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet1ToolStrip.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImmaginiSet1ToolStrip.Name = "ImmaginiSet1ToolStrip"
        Me.ImmaginiSet1ToolStrip.ShortcutKeyDisplayString = "1"
        Me.ImmaginiSet1ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet1ToolStrip.Tag = "1"
        Me.ImmaginiSet1ToolStrip.Text = "Set 1         "
        Me.ImmaginiSet1ToolStrip.ToolTipText = "Colori"
        '
        'ImmaginiSet2ToolStrip
        '
        Me.ImmaginiSet2ToolStrip.AutoSize = False
        Me.ImmaginiSet2ToolStrip.CheckOnClick = True
        Me.ImmaginiSet2ToolStrip.Image = CType(resources.GetObject("ImmaginiSet2ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet2ToolStrip.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImmaginiSet2ToolStrip.Name = "ImmaginiSet2ToolStrip"
        Me.ImmaginiSet2ToolStrip.ShortcutKeyDisplayString = "2"
        Me.ImmaginiSet2ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet2ToolStrip.Tag = "2"
        Me.ImmaginiSet2ToolStrip.Text = "Set 2          "
        Me.ImmaginiSet2ToolStrip.ToolTipText = "Classic"
        '
        'ImmaginiSet3ToolStrip
        '
        Me.ImmaginiSet3ToolStrip.AutoSize = False
        Me.ImmaginiSet3ToolStrip.CheckOnClick = True
        Me.ImmaginiSet3ToolStrip.Image = CType(resources.GetObject("ImmaginiSet3ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet3ToolStrip.Name = "ImmaginiSet3ToolStrip"
        Me.ImmaginiSet3ToolStrip.ShortcutKeyDisplayString = "3"
        Me.ImmaginiSet3ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet3ToolStrip.Tag = "3"
        Me.ImmaginiSet3ToolStrip.Text = "Set 3            "
        Me.ImmaginiSet3ToolStrip.ToolTipText = "Poligoni"
        '
        'ImmaginiSet4ToolStrip
        '
        Me.ImmaginiSet4ToolStrip.AutoSize = False
        Me.ImmaginiSet4ToolStrip.Image = CType(resources.GetObject("ImmaginiSet4ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet4ToolStrip.Name = "ImmaginiSet4ToolStrip"
        Me.ImmaginiSet4ToolStrip.ShortcutKeyDisplayString = "4"
        Me.ImmaginiSet4ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet4ToolStrip.Tag = "4"
        Me.ImmaginiSet4ToolStrip.Text = "Set 4          "
        Me.ImmaginiSet4ToolStrip.ToolTipText = "Riempimento"
        '
        'ImmaginiSet5ToolStrip
        '
        Me.ImmaginiSet5ToolStrip.AutoSize = False
        Me.ImmaginiSet5ToolStrip.Image = CType(resources.GetObject("ImmaginiSet5ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet5ToolStrip.Name = "ImmaginiSet5ToolStrip"
        Me.ImmaginiSet5ToolStrip.ShortcutKeyDisplayString = "5"
        Me.ImmaginiSet5ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet5ToolStrip.Tag = "5"
        Me.ImmaginiSet5ToolStrip.Text = "Set 5            "
        Me.ImmaginiSet5ToolStrip.ToolTipText = "Majong_1"
        '
        'ImmaginiSet6ToolStrip
        '
        Me.ImmaginiSet6ToolStrip.AutoSize = False
        Me.ImmaginiSet6ToolStrip.Image = CType(resources.GetObject("ImmaginiSet6ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet6ToolStrip.Name = "ImmaginiSet6ToolStrip"
        Me.ImmaginiSet6ToolStrip.ShortcutKeyDisplayString = "6"
        Me.ImmaginiSet6ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet6ToolStrip.Tag = "6"
        Me.ImmaginiSet6ToolStrip.Text = "Set 6          "
        Me.ImmaginiSet6ToolStrip.ToolTipText = "Majong_2"
        '
        'ImmaginiSet7ToolStrip
        '
        Me.ImmaginiSet7ToolStrip.AutoSize = False
        Me.ImmaginiSet7ToolStrip.CheckOnClick = True
        Me.ImmaginiSet7ToolStrip.Image = CType(resources.GetObject("ImmaginiSet7ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet7ToolStrip.Name = "ImmaginiSet7ToolStrip"
        Me.ImmaginiSet7ToolStrip.ShortcutKeyDisplayString = "7"
        Me.ImmaginiSet7ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet7ToolStrip.Tag = "7"
        Me.ImmaginiSet7ToolStrip.Text = "Set 7          "
        Me.ImmaginiSet7ToolStrip.ToolTipText = "Romani"
        '
        'ImmaginiSet8ToolStrip
        '
        Me.ImmaginiSet8ToolStrip.AutoSize = False
        Me.ImmaginiSet8ToolStrip.CheckOnClick = True
        Me.ImmaginiSet8ToolStrip.Image = CType(resources.GetObject("ImmaginiSet8ToolStrip.Image"), System.Drawing.Image)
        Me.ImmaginiSet8ToolStrip.Name = "ImmaginiSet8ToolStrip"
        Me.ImmaginiSet8ToolStrip.ShortcutKeyDisplayString = "8"
        Me.ImmaginiSet8ToolStrip.Size = New System.Drawing.Size(215, 30)
        Me.ImmaginiSet8ToolStrip.Tag = "8"
        Me.ImmaginiSet8ToolStrip.Text = "Set 8            "
        Me.ImmaginiSet8ToolStrip.ToolTipText = "Alfabeto"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(222, 6)
        '
        'VediSetimmaginiToolStrip
        '
        Me.VediSetimmaginiToolStrip.AutoSize = False
        Me.VediSetimmaginiToolStrip.Name = "VediSetimmaginiToolStrip"
        Me.VediSetimmaginiToolStrip.ShortcutKeyDisplayString = "V"
        Me.VediSetimmaginiToolStrip.Size = New System.Drawing.Size(237, 30)
        Me.VediSetimmaginiToolStrip.Text = "Mostra_Set          "
        '
        'AnimazioneOnoffToolStrip
        '
        Me.AnimazioneOnoffToolStrip.AutoSize = False
        Me.AnimazioneOnoffToolStrip.Checked = True
        Me.AnimazioneOnoffToolStrip.CheckOnClick = True
        Me.AnimazioneOnoffToolStrip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AnimazioneOnoffToolStrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Animazione1ToolStrip, Me.Animazione2ToolStrip, Me.Animazione3ToolStrip})
        Me.AnimazioneOnoffToolStrip.Name = "AnimazioneOnoffToolStrip"
        Me.AnimazioneOnoffToolStrip.Size = New System.Drawing.Size(260, 30)
        Me.AnimazioneOnoffToolStrip.Text = "Animazione   On/Off"
        '
        'Animazione1ToolStrip
        '
        Me.Animazione1ToolStrip.AutoSize = False
        Me.Animazione1ToolStrip.CheckOnClick = True
        Me.Animazione1ToolStrip.Name = "Animazione1ToolStrip"
        Me.Animazione1ToolStrip.Size = New System.Drawing.Size(259, 30)
        Me.Animazione1ToolStrip.Text = "Animazione 1          H "
        '
        'Animazione2ToolStrip
        '
        Me.Animazione2ToolStrip.AutoSize = False
        Me.Animazione2ToolStrip.CheckOnClick = True
        Me.Animazione2ToolStrip.Name = "Animazione2ToolStrip"
        Me.Animazione2ToolStrip.Size = New System.Drawing.Size(259, 30)
        Me.Animazione2ToolStrip.Text = "Animazione 2          J "
        '
        'Animazione3ToolStrip
        '
        Me.Animazione3ToolStrip.AutoSize = False
        Me.Animazione3ToolStrip.CheckOnClick = True
        Me.Animazione3ToolStrip.Name = "Animazione3ToolStrip"
        Me.Animazione3ToolStrip.Size = New System.Drawing.Size(259, 30)
        Me.Animazione3ToolStrip.Text = "Animazione 3          K "
        '
        'AudioOnOffToolStrip
        '
        Me.AudioOnOffToolStrip.AutoSize = False
        Me.AudioOnOffToolStrip.CheckOnClick = True
        Me.AudioOnOffToolStrip.Name = "AudioOnOffToolStrip"
        Me.AudioOnOffToolStrip.Size = New System.Drawing.Size(260, 30)
        Me.AudioOnOffToolStrip.Text = "Audio   On/Off"
        '
        'DevelopersToolStripMenuItem
        '
        Me.DevelopersToolStripMenuItem.AutoSize = False
        Me.DevelopersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuidaToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.DevelopersToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevelopersToolStripMenuItem.Name = "DevelopersToolStripMenuItem"
        Me.DevelopersToolStripMenuItem.Size = New System.Drawing.Size(30, 30)
        Me.DevelopersToolStripMenuItem.Text = "?"
        '
        'GuidaToolStripMenuItem
        '
        Me.GuidaToolStripMenuItem.AutoSize = False
        Me.GuidaToolStripMenuItem.Image = My.Resources.Resources.Blue_question_mark_icon1
        Me.GuidaToolStripMenuItem.Name = "GuidaToolStripMenuItem"
        Me.GuidaToolStripMenuItem.ShortcutKeyDisplayString = "F1"
        Me.GuidaToolStripMenuItem.Size = New System.Drawing.Size(200, 30)
        Me.GuidaToolStripMenuItem.Text = "Guida"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.AutoSize = False
        Me.AboutToolStripMenuItem.Image = My.Resources.Resources.Info_icon_0021
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeyDisplayString = "F12"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(200, 30)
        Me.AboutToolStripMenuItem.Text = "Credits"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 431)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Punteggio Record: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(229, 450)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Mosse: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 450)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Record di: "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(229, 431)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Max_Val"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Location = New System.Drawing.Point(254, 478)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(113, 17)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(84, 84)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "bamboo1.png")
        Me.ImageList2.Images.SetKeyName(1, "bamboo2.png")
        Me.ImageList2.Images.SetKeyName(2, "bamboo3.png")
        Me.ImageList2.Images.SetKeyName(3, "bamboo4.png")
        Me.ImageList2.Images.SetKeyName(4, "bamboo5.png")
        Me.ImageList2.Images.SetKeyName(5, "bamboo6.png")
        Me.ImageList2.Images.SetKeyName(6, "bamboo7.png")
        Me.ImageList2.Images.SetKeyName(7, "bamboo8.png")
        Me.ImageList2.Images.SetKeyName(8, "bamboo9.png")
        Me.ImageList2.Images.SetKeyName(9, "wind-east.png")
        Me.ImageList2.Images.SetKeyName(10, "wind-north.png")
        Me.ImageList2.Images.SetKeyName(11, "wind-south.png")
        Me.ImageList2.Images.SetKeyName(12, "wind-west.png")
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "man1.png")
        Me.ImageList3.Images.SetKeyName(1, "man2.png")
        Me.ImageList3.Images.SetKeyName(2, "man3.png")
        Me.ImageList3.Images.SetKeyName(3, "man4.png")
        Me.ImageList3.Images.SetKeyName(4, "man5.png")
        Me.ImageList3.Images.SetKeyName(5, "man6.png")
        Me.ImageList3.Images.SetKeyName(6, "man7.png")
        Me.ImageList3.Images.SetKeyName(7, "man8.png")
        Me.ImageList3.Images.SetKeyName(8, "man9.png")
        Me.ImageList3.Images.SetKeyName(9, "dragon-chun.png")
        Me.ImageList3.Images.SetKeyName(10, "dragon-green.png")
        Me.ImageList3.Images.SetKeyName(11, "dragon-haku.png")
        Me.ImageList3.Images.SetKeyName(12, "wind-south.png")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gray
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(427, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(86, 86)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'But_Down
        '
        Me.But_Down.BackColor = System.Drawing.Color.NavajoWhite
        Me.But_Down.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_Down.Image = My.Resources.Resources.d
        Me.But_Down.Location = New System.Drawing.Point(445, 405)
        Me.But_Down.Name = "But_Down"
        Me.But_Down.Size = New System.Drawing.Size(50, 50)
        Me.But_Down.TabIndex = 4
        Me.But_Down.Tag = "D"
        Me.But_Down.UseVisualStyleBackColor = False
        '
        'But_R
        '
        Me.But_R.BackColor = System.Drawing.Color.NavajoWhite
        Me.But_R.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_R.Image = My.Resources.Resources.r
        Me.But_R.Location = New System.Drawing.Point(494, 349)
        Me.But_R.Name = "But_R"
        Me.But_R.Size = New System.Drawing.Size(50, 50)
        Me.But_R.TabIndex = 3
        Me.But_R.Tag = "R"
        Me.But_R.UseVisualStyleBackColor = False
        '
        'But_L
        '
        Me.But_L.BackColor = System.Drawing.Color.NavajoWhite
        Me.But_L.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_L.Image = My.Resources.Resources.l
        Me.But_L.Location = New System.Drawing.Point(398, 349)
        Me.But_L.Name = "But_L"
        Me.But_L.Size = New System.Drawing.Size(50, 50)
        Me.But_L.TabIndex = 2
        Me.But_L.Tag = "L"
        Me.But_L.UseVisualStyleBackColor = False
        '
        'But_UP
        '
        Me.But_UP.BackColor = System.Drawing.Color.NavajoWhite
        Me.But_UP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.But_UP.Image = My.Resources.Resources.u
        Me.But_UP.Location = New System.Drawing.Point(445, 293)
        Me.But_UP.Name = "But_UP"
        Me.But_UP.Size = New System.Drawing.Size(50, 50)
        Me.But_UP.TabIndex = 1
        Me.But_UP.Tag = "U"
        Me.But_UP.UseVisualStyleBackColor = False
        '
        'ButtRivedi
        '
        Me.ButtRivedi.Location = New System.Drawing.Point(430, 268)
        Me.ButtRivedi.Name = "ButtRivedi"
        Me.ButtRivedi.Size = New System.Drawing.Size(80, 23)
        Me.ButtRivedi.TabIndex = 19
        Me.ButtRivedi.Text = "Rivedi"
        Me.ButtRivedi.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.HScrollBar1.LargeChange = 1
        Me.HScrollBar1.Location = New System.Drawing.Point(19, 401)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(367, 16)
        Me.HScrollBar1.TabIndex = 21
        Me.HScrollBar1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGreen
        Me.ClientSize = New System.Drawing.Size(545, 497)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.ButtRivedi)
        Me.Controls.Add(Me.Butt_1PassoBack)
        Me.Controls.Add(Me.ButtonAvvia)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Nome)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.But_Down)
        Me.Controls.Add(Me.But_R)
        Me.Controls.Add(Me.But_L)
        Me.Controls.Add(Me.But_UP)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2048 the Game"
        Me.ToolTip1.SetToolTip(Me, "Game_2048 by Player_Example")
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents But_UP As Button
    Friend WithEvents But_L As Button
    Friend WithEvents But_R As Button
    Friend WithEvents But_Down As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents OpzioniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TSLabel_Stato As ToolStripStatusLabel
    Friend WithEvents Back1PassoToolStrip As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents AzzeraToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox_Nome As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents EsciToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DevelopersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblInfo As Label
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelezionaSetImmaginiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImmaginiSet1ToolStrip As ToolStripMenuItem
    Friend WithEvents ImmaginiSet2ToolStrip As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ImmaginiSet3ToolStrip As ToolStripMenuItem
    Friend WithEvents ImmaginiSet4ToolStrip As ToolStripMenuItem
    Friend WithEvents ImageList2 As ImageList
    Friend WithEvents ImmaginiSet5ToolStrip As ToolStripMenuItem
    Friend WithEvents ImageList3 As ImageList
    Friend WithEvents ImmaginiSet6ToolStrip As ToolStripMenuItem
    Friend WithEvents ImmaginiSet7ToolStrip As ToolStripMenuItem
    Friend WithEvents ImmaginiSet8ToolStrip As ToolStripMenuItem
    Friend WithEvents GuidaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnimazioneOnoffToolStrip As ToolStripMenuItem
    Friend WithEvents Animazione1ToolStrip As ToolStripMenuItem
    Friend WithEvents Animazione2ToolStrip As ToolStripMenuItem
    Friend WithEvents Animazione3ToolStrip As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents VediSetimmaginiToolStrip As ToolStripMenuItem
    Friend WithEvents AudioOnOffToolStrip As ToolStripMenuItem
    Friend WithEvents ButtonAvvia As Button
    Friend WithEvents AvviaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Butt_1PassoBack As Button
    Friend WithEvents ButtRivedi As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents HScrollBar1 As HScrollBar
End Class
