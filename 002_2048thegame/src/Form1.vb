' Main window of a 2048 game. It holds the board as an integer matrix, a copy of it for undo, and
' the score, and it turns clicks on four arrow buttons into moves. Each arrow handler asks
' Consenso_Mosse whether the move counts, backs up the board, and runs an Elabora_Matrice4x4
' routine. It adds a new tile and redraws only if Scambio_ok is True afterwards. Stato_eventi
' gates the handlers: 0 before the start button, 1 after a permitted move, 4 right after an undo,
' and 5 when the right and left arrows step mosse through Scorre_Matrice instead of moving tiles.
Imports System.Math
Imports System.Media
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Reflection.MethodBase
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor replaces any value outside 1 to 8, and Load passes the result to
    ''' Crea_Simboli.
    ''' </summary>
    Public TipoGrafica As Short = My.Settings.Immagini_Set 'Tipi di grafica
    ''' <summary>
    ''' Set only around a move's redraw; every arrow handler exits at once while it is True.
    ''' </summary>
    Public InMovimento As Boolean 'indica se è immagine è in movimento
    Public Tempo As Date
    Public Partenza As Date = Now
    Public AutoOn As Boolean = False
    ''' <summary>
    ''' Each holds the last answer of Consenso_Mosse for its own direction.
    ''' </summary>
    Public Move_R As Boolean
    Public Move_L As Boolean
    Public Move_U As Boolean
    Public Move_D As Boolean
    Public Mosse_Auto As Boolean
    Public Audio_On As Boolean
    Public Animazione_On As Boolean
    Public Mat4x4Pict_2048 As PictureBox() = {}
    ''' <summary>
    ''' Upper bound 4 in each dimension, so indices 0 to 4 exist; this is the live board.
    ''' </summary>
    Public Matrice4x4(,) As Integer = New Integer(4, 4) {}
    ''' <summary>
    ''' Taken just before each permitted move and when a game starts; undo copies it back over
    ''' Matrice4x4.
    ''' </summary>
    Public Matrice_Back1(,) As Integer = New Integer(4, 4) {}
    ''' <summary>
    ''' Fourteen powers of two, 2 to 16384.
    ''' </summary>
    Public Potenze_del_2() As Integer = {2, 4, 8, 16, 32, 64, 128, 256, 512, 1024, 2048, 4096, 8192, 16384}
    Public Stato_eventi As Integer
    Public Punteggio As Integer
    Public Punti_Mossa As Integer
    ''' <summary>
    ''' Counts permitted moves; in state 5 it becomes the step passed to Scorre_Matrice, kept
    ''' between 0 and HScrollBar1.Maximum.
    ''' </summary>
    Public mosse As Integer
    Public Record As Integer
    Public Indx_Nuovo_Val As String
    ''' <summary>
    ''' One generator for the cell and the value of every new tile: two Random made in the same
    ''' clock tick share their seed, and the value would follow the row drawn.
    ''' </summary>
    Public Generatore As New Random
    Public Max_Potenza_Raggiunta As Integer = 0
    Public Ultima_Potenza As Integer = 0
    ''' <summary>
    ''' Cleared before each Elabora call and read after it as the sign that the board changed;
    ''' Scambio_ok_Back keeps its value from before the last permitted move so undo can restore it.
    ''' </summary>
    Public Scambio_ok As Boolean
    Public Scambio_ok_Back As Boolean

    ''' <summary>
    ''' The ^ operator yields Double values, stored as the Integers 2048, 4096 and so on up to
    ''' 65536.
    ''' </summary>
    Public Obiettivi_Punteggio() As Integer = {2 ^ 11, 2 ^ 12, 2 ^ 13, 2 ^ 14, 2 ^ 15, 2 ^ 16} ' rev.7.8 » rev.7.8
    ''' <summary>
    ''' Filled by the constructor with nine entries; Brown and Navy are each added twice.
    ''' </summary>
    Public Scelta_Colori As New List(Of Color)
    ''' <summary>
    ''' Declared without a type, so they are Object; the constructor assigns SoundPlayer instances.
    ''' </summary>
    Dim Suono1, Suono2, Suono3, Suono4, Suono5
    Public countSetImm As Short
    Public RigaLetta() As String
    Public Registra_Partita As Boolean

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ResettaRecordToolStrip As ToolStripMenuItem
    Friend WithEvents ButtRivedi As Button
    Friend WithEvents HScrollBar1 As HScrollBar
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents RegistraPartitaOnOffToolStrip As ToolStripMenuItem
    Friend WithEvents DifficoltàToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FacileToolStrip As ToolStripMenuItem
    Friend WithEvents MediaToolStrip As ToolStripMenuItem
    Friend WithEvents DifficileToolStrip As ToolStripMenuItem
    Friend WithEvents MoltoDifficileToolStrip As ToolStripMenuItem
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ButtAudio As Button
    Friend WithEvents ButtAnimazione As Button
    Friend WithEvents ButtAutocompletamento As Button
    Friend WithEvents ButtAzzera As Button
    Friend WithEvents ButtHallOfFame As Button
    Friend WithEvents ButtRegistra As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioBMoreD As RadioButton
    Friend WithEvents RadioBD As RadioButton
    Friend WithEvents RadioBM As RadioButton
    Friend WithEvents RadioBF As RadioButton
    Friend WithEvents Lbl_Diff As Label
    Friend WithEvents PausaToolStrip As ToolStripMenuItem
    Friend WithEvents Btn_Pausa As Button

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Focus() ' rev.7.6   » rev.7.6
    End Sub
    Private Sub Form1_2048_Game_Load(sender As Object, e As EventArgs) Handles Me.Load
        Nuovo_Record = False
        Scambio_ok = True : Scambio_ok_Back = True : Mosse_Auto = True
        Win = False
        Move_R = False : Move_L = False : Move_U = False : Move_D = False
        CheckDirectory()
        Crea_Simboli(TipoGrafica)
        ' Load runs after the constructor, so TipoGrafica is already in range here; state 0 is the
        ' only state in which the start button acts.
        Inizializza_Matrice2048(Matrice4x4)
        Stato_eventi = 0
        CreaSchema4X4Classic2048()
        Gestione_Difficolta_Livello(1)
        Me.Text = "2048 The Game v." & My.Application.Info.Version.ToString
        TextBox_Nome.BackColor = Color.Yellow
        InMovimento = False
        ' ShowDialog is modal, so Load does not finish until the login dialog closes.
        LoginForm1.ShowDialog()
    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Messaggio.Show()
        Messaggio.WindowState = FormWindowState.Normal
        ' Cancelling keeps the window open; it is disabled and Messaggio is shown, and settings
        ' are saved on every close attempt.
        e.Cancel = True : Me.Enabled = False
        My.Settings.Save()
    End Sub
    Public Sub New()
        ' Sounds are built before InitializeComponent; the first three read files from the Windows
        ' media folder, the other two come from resources.
        Suono1 = New SoundPlayer("C:\Windows\Media\chord.wav")
        Suono2 = New SoundPlayer("C:\Windows\Media\tada.wav")
        Suono3 = New SoundPlayer("C:\Windows\Media\notify.wav")
        Suono4 = New SoundPlayer(My.Resources.win)
        Suono5 = New SoundPlayer(My.Resources.VGOMyMove)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Animazione1ToolStrip.Checked = My.Settings.Animazione_1 : Animazione2ToolStrip.Checked = My.Settings.Animazione_2
        Animazione3ToolStrip.Checked = My.Settings.Animazione_3
        ' A stored value of 0, for example, falls back to 2.
        If TipoGrafica <> 1 And TipoGrafica <> 2 And TipoGrafica <> 3 And TipoGrafica <> 4 And TipoGrafica <> 5 And TipoGrafica <> 6 And TipoGrafica <> 7 And TipoGrafica <> 8 Then TipoGrafica = 2
        ' Keeps at least one of the three animation options checked.
        If Animazione1ToolStrip.Checked = False And Animazione2ToolStrip.Checked = False And Animazione3ToolStrip.Checked = False Then Animazione1ToolStrip.Checked = True
        Animazione_On = True : Audio_On = True : Registra_Partita = False
        RS = False : Lbl_Diff.Text = "Diff: Media"

        Me.Scelta_Colori.Add(Color.Blue) : Me.Scelta_Colori.Add(Color.Bisque) : Me.Scelta_Colori.Add(Color.DarkGray)
        Me.Scelta_Colori.Add(Color.DarkKhaki) : Me.Scelta_Colori.Add(Color.Brown) : Me.Scelta_Colori.Add(Color.Brown)
        Me.Scelta_Colori.Add(Color.DarkGreen) : Me.Scelta_Colori.Add(Color.Navy) : Me.Scelta_Colori.Add(Color.Navy)
        Timer1.Enabled = True ' rev.7.9
    End Sub
    Private Sub Avvia_Click(sender As Object, e As EventArgs) _
                       Handles ButtonAvvia.Click

        ' Acts only in state 0 and leaves the state unchanged, so undo stays refused until the
        ' first permitted move sets state 1.
        If Stato_eventi = 0 Then
            Inizializza_Matrice2048(Matrice4x4)
            ' The backup is taken after the opening tile is placed, so Matrice_Back1 matches the
            ' opening board.
            Random_Matrice4x4_2048() : Visualizza_Immagine_Celle2048(Matrice4x4) : Copia_Matrice2048(Matrice4x4, Matrice_Back1)
            InMovimento = False : ButtonAvvia.Enabled = False : ButtRivedi.BackgroundImage = My.Resources.buttRivediBW
            ButtRivedi.Text = ""
            ButtonAvvia.Text = "in play " : GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub Btn_Pausa_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Pausa.Click
        ' Pause opens only in state 1, after at least one permitted move.
        If Stato_eventi = 1 Then FormBreak.Show()

    End Sub
    Private Sub ButtAzzera_Click(sender As System.Object, e As System.EventArgs) Handles ButtAzzera.Click
        ' Passes 0 as sender and runs the menu handler as if its item had been clicked.
        AzzeraToolStripMenuItem_Click(0, New EventArgs)
    End Sub

    Private Sub ButtRegistra_Click(sender As System.Object, e As System.EventArgs) Handles ButtRegistra.Click
        RegistraPartitaOnOffToolStrip_Click(0, New EventArgs)
    End Sub

    Private Sub ButtHallOfFame_Click(sender As System.Object, e As System.EventArgs) Handles ButtHallOfFame.Click
        CheckDirectory() : Classifica_Gioco = New Holl_Of_Fame
        Classifica_Gioco.Show()
        ' The main form is disabled after the ranking window is created and shown.
        Me.Enabled = False
    End Sub

    Public Sub Back1PassoToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Back1PassoToolStrip.Click
        ' Refused before the start, right after an undo, in state 5, and when Back_Bonus has no
        ' credit left.
        If (Stato_eventi = 0 Or Stato_eventi = 4 Or Stato_eventi = 5 Or Back_Bonus < 1) = True Then Exit Sub
        ' State 4 blocks a second undo in a row, because Matrice_Back1 holds only the board from
        ' before the last move. Only a permitted move sets state 1 again. It is set before the
        ' redraw, so the undone board is neither recorded nor checked for a record.
        Stato_eventi = 4
        Back_Bonus -= 1 ' riduce il credito
        Butt_1PassoBack.Text = Back_Bonus.ToString
        Copia_Matrice2048(Matrice_Back1, Matrice4x4)    ' ripristino 1 mossa indietro
        Visualizza_Immagine_Celle2048(Matrice4x4)
        ' Puts back the Scambio_ok value saved just before the undone move.
        Scambio_ok = Scambio_ok_Back
        ' This takes back the points in Punti_Mossa, those of the last permitted move: a blocked
        ' move leaves them alone. Before the first move of a game there is nothing to take back.
        If mosse > 0 Then mosse = mosse - 1 : Punteggio = Punteggio - Punti_Mossa
        TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
        InMovimento = False
    End Sub

    Private Sub But_UP_Click(ByVal sender As Object, e As EventArgs) _
                   Handles But_UP.Click ' Gestione_Pulsanti(frecce)
        If InMovimento = True Or Stato_eventi = 5 Then Exit Sub
        ' Only a permitted move saves the board for undo, keeps the old Scambio_ok and sets state
        ' 1.
        Move_U = Consenso_Mosse(Matrice4x4, "U")
        If Move_U = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1) : Scambio_ok_Back = Scambio_ok
            Stato_eventi = 1 ' messo in evidenza con il ToolTip
            ' After a win, a new permitted move turns Timer1 back on and clears Win.
            If Win = True Then Timer1.Enabled = True : Win = False    ' rev.7.9
        End If
        ' Cleared so that a True value after the next call means the board changed and a new tile
        ' is due.
        Scambio_ok = False
        ' Runs whatever Consenso_Mosse returned; Move_U decides only the backup and the state.
        Elabora_Matrice4x4_UP(Matrice4x4)
        If Scambio_ok = True Then
            Random_Matrice4x4_2048() ' nuovo valore
            ' Raised for the redraw so the arrow handlers refuse clicks until it is lowered again.
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender) ' Rev.7.9

        Else
            ' When Scambio_ok stays False, no tile is added and verifica_Mosse gets the unchanged
            ' board.
            verifica_Mosse(Matrice4x4)
        End If
    End Sub
    Private Sub But_Down_Click(ByVal sender As Object, e As EventArgs) _
                     Handles But_Down.Click ' Gestione_Pulsanti(frecce)
        If InMovimento = True Or Stato_eventi = 5 Then Exit Sub
        ' Same steps as the up arrow, with direction D.
        Move_D = Consenso_Mosse(Matrice4x4, "D")
        If Move_D = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1) : Scambio_ok_Back = Scambio_ok : Stato_eventi = 1
            If Win = True Then Timer1.Enabled = True : Win = False     ' rev.7.9
        End If
        Scambio_ok = False
        Elabora_Matrice4x4_Down(Matrice4x4)
        If Scambio_ok = True Then
            Random_Matrice4x4_2048() ' nuovo valore
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender)
        Else
            verifica_Mosse(Matrice4x4)
        End If
    End Sub
    Private Sub But_R_Click(ByVal sender As Object, e As EventArgs) Handles But_R.Click ' Gestione_Pulsanti(frecce)

        If InMovimento = True Then Exit Sub
        ' Both statements after Then belong to the first If, so the clamp runs only in state 5:
        ' with Maximum 20 and mosse 20, a click gives 21 and then 20.
        If Stato_eventi = 5 Then mosse += 1 : If mosse > HScrollBar1.Maximum Then mosse = HScrollBar1.Maximum
        ' In state 5 the step goes to Scorre_Matrice with the animation menu setting, and no tile
        ' is moved.
        If Stato_eventi = 5 Then Scorre_Matrice(mosse, AnimazioneOnoffToolStrip.Checked) : Exit Sub
        ' Outside state 5, same steps as the up arrow, with direction R.
        Move_R = Consenso_Mosse(Matrice4x4, "R")
        If Move_R = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1) : Scambio_ok_Back = Scambio_ok
            Stato_eventi = 1 ' messo in evidenza con il ToolTip
            If Win = True Then Timer1.Enabled = True : Win = False    ' rev.7.9
        End If
        Scambio_ok = False
        Elabora_Matrice4x4_Right(Matrice4x4)
        If Scambio_ok = True Then
            Random_Matrice4x4_2048() ' nuovo valore
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender) ' rev.7.9
        Else
            verifica_Mosse(Matrice4x4)
        End If

    End Sub
    Private Sub But_L_Click(ByVal sender As Object, e As EventArgs) _
                        Handles But_L.Click 'Gestione_Pulsanti(frecce)
        If InMovimento = True Then Exit Sub ' rev.7.2.6
        ' Steps back one, with a floor at 0: from 0 a click gives -1 and then 0.
        If Stato_eventi = 5 Then mosse -= 1 : If mosse < 1 Then mosse = 0
        If Stato_eventi = 5 Then Scorre_Matrice(mosse, AnimazioneOnoffToolStrip.Checked) : Exit Sub
        ' Outside state 5, same steps as the up arrow, with direction L.
        Move_L = Consenso_Mosse(Matrice4x4, "L")
        If Move_L = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1) : Scambio_ok_Back = Scambio_ok
            Stato_eventi = 1
            If Win = True Then Timer1.Enabled = True : Win = False    ' rev.7.9

        End If
        Scambio_ok = False
        Elabora_Matrice4x4_Left(Matrice4x4)
        If Scambio_ok = True Then
            Random_Matrice4x4_2048() ' nuovo valore
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender) ' rev.7.9
        Else
            verifica_Mosse(Matrice4x4)
        End If

    End Sub
End Class
