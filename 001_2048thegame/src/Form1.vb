' Runs a 2048 sliding-tile game on one Windows form: a 4x4 integer board where 1 marks an empty
' cell and tiles are powers of two, drawn through 16 picture boxes from a 13-image list built for
' one of eight image sets. Each direction button or arrow key uses Consenso_Mosse to decide
' whether to take an undo copy, then runs the matching Elabora_Matrice4x4 routine; a changed board
' gets one new tile and a redraw, while an unchanged one is checked for game over. The redraw also
' animates the new tile, updates the stored record and appends the board to a per-player text
' file, which the replay mode reads back line by line. Shared fields such as Stato_eventi,
' Scambio_ok, InMovimento and Punti_Mossa carry state between these handlers, so the order in
' which they are set matters.
Imports System.Drawing.Drawing2D

Public Class Form1

    ''' <summary>
    ''' Stato_eventi holds these values as a plain Integer.
    ''' </summary>
    Enum Stato
        Azzerato = 0
        Avviato = 1
        Completato = 2
        Errato = 3
        Back1Passo = 4
    End Enum

    ''' <summary>
    ''' Image set number read from the saved settings when the form is built; the constructor
    ''' replaces any value outside 1 to 8 with 2, and the number also indexes Scelta_Colori.
    ''' </summary>
    Public TipoGrafica As Short = My.Settings.Immagini_Set
    ''' <summary>
    ''' True while a move is being drawn or a tile animated; the move handlers and ProcessCmdKey
    ''' return at once while it is set. Animazione_Pbx sets it and leaves it set, so the callers
    ''' clear it afterwards.
    ''' </summary>
    Public InMovimento As Boolean
    ''' <summary>
    ''' Elapsed game time, rebuilt from Partenza on each timer tick.
    ''' </summary>
    Public Tempo As DateTime
    ''' <summary>
    ''' Start time for the clock; Timer1_Tick keeps moving it to now while the game is reset, so the
    ''' elapsed time counts from the moment the state leaves Azzerato.
    ''' </summary>
    Public Partenza As Date = Date.Now

    Public AutoOn As Boolean = False
    ''' <summary>
    ''' Results of the last Consenso_Mosse check per direction; each Elabora routine zeroes
    ''' Punti_Mossa only when its own flag is True.
    ''' </summary>
    Public Move_R As Boolean
    Public Move_L As Boolean
    Public Move_U As Boolean
    Public Move_D As Boolean
    ''' <summary>
    ''' Cleared by verifica_Mosse when, in automatic play, a move changes nothing; Button_Auto_Click
    ''' then tries one upward move at its next 500th round and sets it again.
    ''' </summary>
    Public Mosse_Auto As Boolean
    Public Audio_On As Boolean
    Public Animazione_On As Boolean

    'PictureBox che compongono la matrice4x4 a piacere in base al 2^X , corrisponde con la matricex4 X-Y
    Public Mat4x4Pict_2048() As PictureBox = {}
    ''' <summary>
    ''' Indices run 0 to 4 but only 1 to 4 are used; the first index is the row and the second the
    ''' column, and an empty cell holds 1, so any value above 1 is a tile.
    ''' </summary>
    Public Matrice4x4(4, 4) As Integer                              'Contiene gli Elementi  2^X  numeri interi
    ''' <summary>
    ''' Board before the last permitted move, filled by Copia_Matrice2048 in the move handlers and
    ''' in Avvia_Click; the undo copies it back.
    ''' </summary>
    Public Matrice_Back1(4, 4) As Integer                           'Contiene gli Elementi  2^X  numeri interi Back 1 passo
    Public Potenze_del_2() As Integer = {2, 4, 8, 16, 32, 64, 128, 256, 512, 1024, 2048, 4096, 8192}

    Public Stato_eventi As Integer              'Este l'evento registra Val=0 Inizio Val=1 , Val=2 Fine , Val=3 Errore , Val=4 Back1Passo

    Public Punteggio As Integer
    Public Punti_Mossa As Integer
    Public mosse As Integer
    Public Record As Integer
    Public Giocatore As String

    ''' <summary>
    ''' Key of the last tile placed, written as row-dash-column such as "2-3", the same form as the
    ''' picture box tags; the redraw uses it to find the picture to animate, and Salva writes it to
    ''' the log.
    ''' </summary>
    Public Indx_Nuovo_Val As String
    ''' <summary>
    ''' One generator for the cell and the value of every new tile: two Random made in the same
    ''' clock tick share their seed, and the value would follow the row drawn.
    ''' </summary>
    Public Generatore As New Random

    ''' <summary>
    ''' Highest tile value seen; it is 0 when the form opens and 2 after a reset, rises in play only
    ''' through Verifica_Ultima_Potenza, and picks the image shown in PictureBox1. The replay sets
    ''' it straight from the loaded boards.
    ''' </summary>
    Public Max_Potenza_Raggiunta As Integer
    Public Ultima_Potenza As Integer
    Public Nuovo_Record As Boolean
    ''' <summary>
    ''' Set by the Elabora routines when any cell slid or merged; the move handlers clear it before
    ''' each routine and read it afterwards to choose between adding a tile and checking for game
    ''' over.
    ''' </summary>
    Public Scambio_ok As Boolean
    ''' <summary>
    ''' Value of Scambio_ok saved just before a permitted move, restored by the undo together with
    ''' the board.
    ''' </summary>
    Public Scambio_ok_Back As Boolean

    ''' <summary>
    ''' Tile values that open the congratulations window; Verifica_Ultima_Potenza zeroes an entry
    ''' once it is reached so the window opens once per goal, and a reset builds the array anew.
    ''' </summary>
    Public Obiettivi_Punteggio() As Integer = {2048, 4096, 8192}

    ''' <summary>
    ''' Cell background colours indexed by image set number, so entry 1 goes with set 1 and entry 8
    ''' with set 8.
    ''' </summary>
    Public Scelta_Colori As New List(Of Color)

    ''' <summary>
    ''' Reads the saved animation choices into the menu and starts with audio off and animation on;
    ''' the field initializers have already read TipoGrafica from the settings.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Animazione1ToolStrip.Checked = My.Settings.Animazione_1
        Animazione2ToolStrip.Checked = My.Settings.Animazione_2
        Animazione3ToolStrip.Checked = My.Settings.Animazione_3

        ' Any saved image set outside 1 to 8 falls back to set 2; Crea_Simboli draws nothing for
        ' other numbers and Scelta_Colori has entries only up to 8.
        If Not TipoGrafica = 1 And Not TipoGrafica = 2 And Not TipoGrafica = 3 And Not TipoGrafica = 4 And
           Not TipoGrafica = 5 And Not TipoGrafica = 6 And Not TipoGrafica = 7 And Not TipoGrafica = 8 Then
            TipoGrafica = 2
        End If

        '         Forza l'animazione 1 se nessun toolstrip é checked
        If Not Animazione1ToolStrip.Checked And Not Animazione2ToolStrip.Checked And Not Animazione3ToolStrip.Checked Then
            Animazione1ToolStrip.Checked = True
        End If

        Animazione_On = True
        Audio_On = False

        ' Two pairs repeat, so sets 4 and 5 share Brown cells and sets 7 and 8 share Navy cells.
        Scelta_Colori.Add(Color.Blue)
        Scelta_Colori.Add(Color.Bisque)
        Scelta_Colori.Add(Color.DarkGray)
        Scelta_Colori.Add(Color.DarkKhaki)
        Scelta_Colori.Add(Color.Brown)
        Scelta_Colori.Add(Color.Brown)
        Scelta_Colori.Add(Color.DarkGreen)
        Scelta_Colori.Add(Color.Navy)
        Scelta_Colori.Add(Color.Navy)
    End Sub

    ''' <summary>
    ''' Order matters here: Crea_Simboli fills ImageList1 before any redraw, the board is set to all
    ''' 1 before the state goes to Azzerato, and CreaSchema4X4Classic2048 builds the picture boxes
    ''' that every later redraw indexes.
    ''' </summary>
    Private Sub Form1_2048_Game_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Nuovo_Record = False
        Scambio_ok = True
        Scambio_ok_Back = True

        Mosse_Auto = True
        Move_R = False
        Move_L = False
        Move_U = False
        Move_D = False

        Crea_Simboli(TipoGrafica)
        Inizializza_Matrice2048(Matrice4x4)

        Stato_eventi = Stato.Azzerato
        CreaSchema4X4Classic2048()
        Me.Text = Me.Text & " v.9.4.4 "
        TextBox_Nome.BackColor = Color.Yellow
        InMovimento = False

    End Sub

    ''' <summary>
    ''' Asks for confirmation, and answering No cancels the close; the settings are saved whichever
    ''' answer is given.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If MessageBox.Show("Vuoi uscire?", "2048+", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            ' L'utente ha risposto no; annulla la chiusura del modulo
            e.Cancel = True
        End If

        ''''''''''''''''''''Salva le seguenti info su file di settings
        My.Settings.Save()

    End Sub

    Private Sub Avvia_Click(sender As Object, e As EventArgs) Handles ButtonAvvia.Click
        ' A started game ignores a second start, also right after an undo.
        If Stato_eventi = Stato.Avviato Or Stato_eventi = Stato.Back1Passo Then Exit Sub

        ' Clears the board and, because the state is still Azzerato here, Random_Matrice4x4_2048
        ' places two tiles and switches the state to Avviato; the redraw therefore already checks
        ' the record and logs the opening board.
        Inizializza_Matrice2048(Matrice4x4)
        Random_Matrice4x4_2048()
        Visualizza_Immagine_Celle2048(Matrice4x4)

        ' The undo copy starts as the opening board, so an undo after the first move returns to
        ' it.
        Copia_Matrice2048(Matrice4x4, Matrice_Back1)

        InMovimento = False
        ButtonAvvia.Enabled = False

    End Sub

    ''' <summary>
    ''' Each direction handler follows one sequence: an undo copy is taken only when Consenso_Mosse
    ''' allows the move, the Elabora routine then runs in any case and reports through Scambio_ok,
    ''' and a changed board gets one new tile, a redraw and a move count, while an unchanged one is
    ''' checked for game over.
    ''' </summary>
    Private Sub But_UP_Click(sender As Object, e As EventArgs) Handles But_UP.Click

        If InMovimento = True Then Exit Sub
        Move_U = Consenso_Mosse(Matrice4x4, "U")

        If Move_U = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1)
            ' Keeps the flag of the previous move before it is cleared below, so the undo can put
            ' it back.
            Scambio_ok_Back = Scambio_ok
            Stato_eventi = Stato.Avviato
        End If

        Scambio_ok = False
        Elabora_Matrice4x4_UP(Matrice4x4)

        If Scambio_ok = True Then
            ' A move that changed the board leaves at least one empty cell, which Estrai's search
            ' needs: slides keep the tile count and merges lower it.
            Random_Matrice4x4_2048()
            InMovimento = True

            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender)

        Else
            ' Game over is looked for only here, after a move that changed nothing.
            verifica_Mosse(Matrice4x4)
        End If


    End Sub

    ''' <summary>
    ''' Same sequence as But_UP_Click, for the downward move.
    ''' </summary>
    Private Sub But_Down_Click(sender As Object, e As EventArgs) Handles But_Down.Click

        If InMovimento = True Then Exit Sub
        Move_D = Consenso_Mosse(Matrice4x4, "D")

        If Move_D = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1)
            Scambio_ok_Back = Scambio_ok
            Stato_eventi = Stato.Avviato
        End If

        Scambio_ok = False
        Elabora_Matrice4x4_Down(Matrice4x4)

        If Scambio_ok = True Then
            Random_Matrice4x4_2048()
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender)

        Else
            verifica_Mosse(Matrice4x4)
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as But_UP_Click, for the move to the right.
    ''' </summary>
    Private Sub But_R_Click(sender As Object, e As EventArgs) Handles But_R.Click

        If InMovimento = True Then Exit Sub
        Move_R = Consenso_Mosse(Matrice4x4, "R")

        If Move_R = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1)
            Scambio_ok_Back = Scambio_ok
            Stato_eventi = Stato.Avviato
        End If

        Scambio_ok = False
        Elabora_Matrice4x4_Right(Matrice4x4)

        If Scambio_ok = True Then
            Random_Matrice4x4_2048()
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender)

        Else
            verifica_Mosse(Matrice4x4)
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as But_UP_Click, for the move to the left.
    ''' </summary>
    Private Sub But_L_Click(sender As Object, e As EventArgs) Handles But_L.Click

        If InMovimento = True Then Exit Sub
        Move_L = Consenso_Mosse(Matrice4x4, "L")

        If Move_L = True Then
            Copia_Matrice2048(Matrice4x4, Matrice_Back1)
            Scambio_ok_Back = Scambio_ok
            Stato_eventi = Stato.Avviato
        End If

        Scambio_ok = False
        Elabora_Matrice4x4_Left(Matrice4x4)

        If Scambio_ok = True Then

            Random_Matrice4x4_2048()
            InMovimento = True
            Visualizza_Immagine_Celle2048(Matrice4x4)
            InMovimento = False
            cambia_colore_P(sender)

        Else
            verifica_Mosse(Matrice4x4)
        End If
    End Sub

    ''' <summary>
    ''' Undo goes back one step only: it needs a saved board, so not Azzerato, and it returns at
    ''' once after an undo until a new permitted move sets Avviato again.
    ''' </summary>
    Friend Sub Back1PassoToolStrip_Click(sender As Object, e As EventArgs) Handles Back1PassoToolStrip.Click

        If Stato_eventi = Stato.Azzerato Or Stato_eventi = Stato.Back1Passo Then Exit Sub
        ' Set before the redraw, so the undone board is neither logged nor checked for a record.
        Stato_eventi = Stato.Back1Passo

        Copia_Matrice2048(Matrice_Back1, Matrice4x4)
        Visualizza_Immagine_Celle2048(Matrice4x4)
        Scambio_ok = Scambio_ok_Back

        ' An undo before the first move of a game only shows the start board again.
        If mosse > 0 Then mosse = mosse - 1
        ' Punti_Mossa holds the points of the last move only; a reset clears it.
        Punteggio = Punteggio - Punti_Mossa
        TSLabel_Stato.Text = "Stato: Punteggio " & CStr(Punteggio) & "   Mosse " & CStr(mosse)

        InMovimento = False
    End Sub

    ''' <summary>
    ''' Takes key presses before the focused control: the listed keys act as shortcuts, and since
    ''' True is returned for every key, none is passed on to the focused control.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        ' During a redraw or animation every key is swallowed.
        If InMovimento = True Then Return True

        Select Case keyData

            ' The direction buttons are passed as senders so cambia_colore_P can read their Tag;
            ' the other handlers get a dummy sender they do not read.
            Case Keys.A : Avvia_Click(ButtonAvvia, New System.EventArgs)
            Case Keys.Down : But_Down.Focus() : But_Down_Click(But_Down, New System.EventArgs)
            Case Keys.Up : But_UP.Focus() : But_UP_Click(But_UP, New System.EventArgs)
            Case Keys.Left : But_L.Focus() : But_L_Click(But_L, New System.EventArgs)
            Case Keys.Right : But_R.Focus() : But_R_Click(But_R, New System.EventArgs)
            ' Key 0 resets the game; Escape and F4 close through the same confirmation as the
            ' window's close button.
            Case Keys.D0 : AzzeraToolStripMenuItem_Click(0, New System.EventArgs)
            Case Keys.Escape : EsciToolStripMenuItem_Click(0, New System.EventArgs)
            Case Keys.F4 : EsciToolStripMenuItem_Click(0, New System.EventArgs)
            Case Keys.Z : Back1PassoToolStrip_Click(0, New System.EventArgs)

            Case Keys.V : VisualizzaTest_Immagini()


            Case Keys.H : Animazione1ToolStrip_Click(1, New System.EventArgs)
            Case Keys.J : Animazione2ToolStrip_Click(2, New System.EventArgs)
            Case Keys.K : Animazione3ToolStrip_Click(3, New System.EventArgs)

            ' Digits 1 to 8 pick the image set directly, the same as the menu entries.
            Case Keys.D1 : ImmSet_Click(1)
            Case Keys.D2 : ImmSet_Click(2)
            Case Keys.D3 : ImmSet_Click(3)
            Case Keys.D4 : ImmSet_Click(4)
            Case Keys.D5 : ImmSet_Click(5)
            Case Keys.D6 : ImmSet_Click(6)
            Case Keys.D7 : ImmSet_Click(7)
            Case Keys.D8 : ImmSet_Click(8)

            Case Keys.F1 : GuidaToolStripMenuItem_Click(0, New System.EventArgs)
            Case Keys.F12 : Me.Enabled = False : Credits.Show()
            ' Numeric keypad plus and minus change the number of passes used by the Elabora
            ' routines, kept inside the spin box range.
            Case Keys.Add : If NumericUpDown1.Value < NumericUpDown1.Maximum Then NumericUpDown1.Value += 1
            Case Keys.Subtract : If NumericUpDown1.Value > NumericUpDown1.Minimum Then NumericUpDown1.Value -= 1

        End Select

        keyData = Nothing
        Return True

    End Function

    Private Sub Touch_Input(sender As Object, e As EventArgs)
        With Panel1
        End With
    End Sub

    ''' <summary>
    ''' Resets the game: score, moves, highest tile and goals go back to their start, the board is
    ''' emptied and redrawn, and Avvia is enabled again. State Azzerato makes the next start place
    ''' two tiles and keeps this redraw from being logged.
    ''' </summary>
    Friend Sub AzzeraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraToolStripMenuItem.Click
        Stato_eventi = Stato.Azzerato
        Punteggio = 0
        Punti_Mossa = 0
        mosse = 0
        ' Set to 2 so PictureBox1 shows the image of the smallest tile; with the start value 0 the
        ' redraw shows none.
        Max_Potenza_Raggiunta = 2
        ' A fresh array is needed because Verifica_Ultima_Potenza zeroed the goals already
        ' reached.
        Obiettivi_Punteggio = {2048, 4096, 8192}

        Inizializza_Matrice2048(Matrice4x4)
        Visualizza_Immagine_Celle2048(Matrice4x4)

        Scambio_ok = True
        InMovimento = False
        ButtonAvvia.Enabled = True
    End Sub

    ''' <summary>
    ''' Me.Close raises FormClosing, which still asks for confirmation.
    ''' </summary>
    Private Sub EsciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsciToolStripMenuItem.Click
        My.Settings.Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The name box opens LoginForm1 and disables this form; typed keys do not reach the box
    ''' because ProcessCmdKey handles them all.
    ''' </summary>
    Private Sub TextBox_Nome_Click(sender As Object, e As EventArgs) Handles TextBox_Nome.Click
        Me.Enabled = False
        LoginForm1.Show()
    End Sub

    ''' <summary>
    ''' Plays automatically for up to 3000 rounds of down, left, down, left, with a right move every
    ''' 10th round and an up move at every 500th round after a blocked move. Application.DoEvents
    ''' between moves keeps the form painting and lets Butt_Stop_Click clear AutoOn, which is
    ''' checked before each step.
    ''' </summary>
    Private Sub Button_Auto_Click(sender As Object, e As EventArgs)
        AutoOn = True

        For C = 1 To 3000

            If AutoOn = False Then Exit For
            Application.DoEvents()
            But_Down_Click(But_Down, New System.EventArgs)

            If AutoOn = False Then Exit For
            Application.DoEvents()
            But_L_Click(But_L, New System.EventArgs)

            If AutoOn = False Then Exit For
            Application.DoEvents()
            But_Down_Click(But_Down, New System.EventArgs)

            If AutoOn = False Then Exit For
            Application.DoEvents()
            But_L_Click(But_L, New System.EventArgs)

            If AutoOn = False Then Exit For
            If C Mod 10 = 0 Then But_R_Click(But_R, New System.EventArgs)

            If AutoOn = False Then Exit For
            If Mosse_Auto = False And C Mod 500 = 0 Then Mosse_Auto = True : But_UP_Click(But_UP, New System.EventArgs) : Application.DoEvents()

        Next

    End Sub

    ''' <summary>
    ''' Stops Button_Auto_Click at its next AutoOn check.
    ''' </summary>
    Private Sub Butt_Stop_Click(sender As Object, e As EventArgs)
        AutoOn = False
        Application.DoEvents()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Credits.Show()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' The three animation choices act as one group: each click checks its own entry, clears the
    ''' other two and stores the same choice in the settings.
    ''' </summary>
    Private Sub Animazione1ToolStrip_Click(sender As Object, e As EventArgs) Handles Animazione1ToolStrip.Click
        Animazione1ToolStrip.Checked = True
        Animazione2ToolStrip.Checked = False
        Animazione3ToolStrip.Checked = False
        My.Settings.Animazione_1 = True
        My.Settings.Animazione_2 = False
        My.Settings.Animazione_3 = False
    End Sub

    Private Sub Animazione2ToolStrip_Click(sender As Object, e As EventArgs) Handles Animazione2ToolStrip.Click
        Animazione2ToolStrip.Checked = True
        Animazione1ToolStrip.Checked = False
        Animazione3ToolStrip.Checked = False
        My.Settings.Animazione_2 = True
        My.Settings.Animazione_1 = False
        My.Settings.Animazione_3 = False
    End Sub

    Private Sub Animazione3ToolStrip_Click(sender As Object, e As EventArgs) Handles Animazione3ToolStrip.Click
        Animazione3ToolStrip.Checked = True
        Animazione1ToolStrip.Checked = False
        Animazione2ToolStrip.Checked = False
        My.Settings.Animazione_3 = True
        My.Settings.Animazione_1 = False
        My.Settings.Animazione_2 = False
    End Sub

    Private Sub VediSetimmaginiToolStrip_Click(sender As Object, e As EventArgs) Handles VediSetimmaginiToolStrip.Click
        VisualizzaTest_Immagini()
    End Sub

    ''' <summary>
    ''' Flips Animazione_On, which decides whether the redraw calls Animazione_Pbx; the style
    ''' entries are enabled only while this menu entry is checked.
    ''' </summary>
    Private Sub AnimazioneOnoffToolStrip_Click(sender As Object, e As EventArgs) Handles AnimazioneOnoffToolStrip.Click
        Animazione1ToolStrip.Enabled = AnimazioneOnoffToolStrip.Checked
        Animazione2ToolStrip.Enabled = AnimazioneOnoffToolStrip.Checked
        Animazione3ToolStrip.Enabled = AnimazioneOnoffToolStrip.Checked
        Animazione_On = Not Animazione_On
    End Sub

    Private Sub AudioOnOffToolStrip_Click(sender As Object, e As EventArgs) Handles AudioOnOffToolStrip.Click
        Audio_On = Not Audio_On
    End Sub

    ''' <summary>
    ''' Opens the help file with its associated program, and only if it exists under the program
    ''' folder.
    ''' </summary>
    Private Sub GuidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuidaToolStripMenuItem.Click
        If IO.File.Exists(Application.StartupPath & "\Risorse\Guida\2048 The Game 9.6.chm") Then Process.Start(Application.StartupPath & "\Risorse\Guida\2048 The Game 9.6.chm")
    End Sub

    Private Sub AvviaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AvviaToolStripMenuItem.Click
        If Stato_eventi = Stato.Avviato Then Exit Sub
        Avvia_Click(sender, e)

    End Sub

    Private Sub Butt_1PassoBack_Click(sender As Object, e As EventArgs) Handles Butt_1PassoBack.Click
        Back1PassoToolStrip_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each wheel notch steps countSetImm and maps it onto sets 1 to 8 through Abs(count Mod 8) +
    ''' 1; for example 9 gives set 2, and -3 gives Mod -3 and so set 4.
    ''' </summary>
    Private Sub Form1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        If e.Delta > 0 Then countSetImm += 1
        If e.Delta < 0 Then countSetImm -= 1
        ImmSet_Click(Math.Abs(countSetImm Mod 8) + 1)

    End Sub

    ''' <summary>
    ''' Wheel position across the image sets; ImmaginiSet_Click sets it to the chosen set minus 1 so
    ''' the wheel continues from a menu choice.
    ''' </summary>
    Public countSetImm As Short
    ''' <summary>
    ''' Every image-set menu entry shares this handler; the entry's Tag holds the set number, read
    ''' through late binding.
    ''' </summary>
    Private Sub ImmaginiSet_Click(sender As Object, e As EventArgs) Handles ImmaginiSet1ToolStrip.Click,
                                                                       ImmaginiSet2ToolStrip.Click, ImmaginiSet3ToolStrip.Click,
                                                                        ImmaginiSet4ToolStrip.Click, ImmaginiSet5ToolStrip.Click,
                                                                        ImmaginiSet6ToolStrip.Click, ImmaginiSet7ToolStrip.Click,
                                                                        ImmaginiSet8ToolStrip.Click

        countSetImm = Convert.ToInt16(sender.tag) - 1
        ImmSet_Click(countSetImm + 1)

    End Sub

    ''' <summary>
    ''' Switches the image set: stores it in the settings at once, rebuilds ImageList1, recolours
    ''' the 16 cells and redraws the board so the tiles take the new images.
    ''' </summary>
    Private Sub ImmSet_Click(Ind As Integer)
        TipoGrafica = Ind
        My.Settings.Immagini_Set = TipoGrafica

        My.Settings.Save()

        Crea_Simboli(TipoGrafica)
        For iVal As Integer = 1 To 16
            ' Cells are indexed 1 to 16; slot 0 of the picture array holds no picture box.
            Mat4x4Pict_2048(iVal).BackColor = Scelta_Colori(TipoGrafica)
        Next
        Visualizza_Immagine_Celle2048(Matrice4x4)
        InMovimento = False

    End Sub

    'Questa funzione serve a verificare se si può muovere la matrice in quella direzione scelta 'L-R-U-D' cioè verifica se è possibile 
    'andare in quella direzione
    Function Consenso_Mosse(ByRef Matr2048 As Integer(,), Direz As String) As Boolean

        ' True if any pair of neighbouring cells along the direction would change: an empty cell
        ' next to a tile on the side it moves from, or two equal tiles. The first index is the
        ' row, so "U" compares rows r and r+1 and "L" columns c and c+1; any other direction
        ' string returns False. The move handlers use the result only to take the undo copy and
        ' set Avviato.
        Consenso_Mosse = False

        Select Case Direz
            Case "U"
                For C = 1 To 3
                    For R = 4 To 1 Step -1
                        If Matr2048(C, R) = Matr2048(C + 1, R) And Matr2048(C, R) > 1 Then Consenso_Mosse = True
                        If Matr2048(C, R) = 1 And Matr2048(C + 1, R) > 1 Then Consenso_Mosse = True
                    Next
                Next
            Case "L"
                For R = 1 To 4

                    For C = 1 To 3
                        If Matr2048(R, C) = Matr2048(R, C + 1) And Matr2048(R, C) > 1 Then Consenso_Mosse = True
                        If Matr2048(R, C) = 1 And Matr2048(R, C + 1) > 1 Then Consenso_Mosse = True
                    Next

                Next
            Case "D"
                For C = 4 To 2 Step -1
                    For R = 1 To 4
                        If Matr2048(C, R) = 1 And Matr2048(C - 1, R) > 1 Then Consenso_Mosse = True
                        If Matr2048(C, R) = Matr2048(C - 1, R) And Matr2048(C, R) > 1 Then Consenso_Mosse = True
                    Next
                Next
            Case "R"
                For R = 1 To 4
                    For C = 4 To 2 Step -1
                        If Matr2048(R, C) = 1 And Matr2048(R, C - 1) > 1 Then Consenso_Mosse = True
                        If Matr2048(R, C) = Matr2048(R, C - 1) And Matr2048(R, C) > 1 Then Consenso_Mosse = True
                    Next
                Next

        End Select

    End Function

    ''' <summary>
    ''' Records a merged value and, when it beats the highest so far, raises the maximum; a new
    ''' maximum still among the goals plays the win sound and opens Congratulazioni. Example: the
    ''' first merge to 2048 finds index 0 in the goals, shows the window and sets that entry to 0.
    ''' </summary>
    Sub Verifica_Ultima_Potenza(ByVal P As Integer)

        Ultima_Potenza = P

        If Ultima_Potenza > Max_Potenza_Raggiunta Then
            Max_Potenza_Raggiunta = Ultima_Potenza

            Dim Idx As Integer = Array.IndexOf(Obiettivi_Punteggio, Max_Potenza_Raggiunta)

            If Idx >= 0 Then
                Suono4.play()

                Dim frm As New Congratulazioni(Max_Potenza_Raggiunta)
                frm.Show()
                Obiettivi_Punteggio(Idx) = 0
            End If

        End If

    End Sub

    'Se matrice Muove con una qualsiasi CELLA restituisce true se tutte le cella Matrice4x4 restano al suo posto restituisce False
    'Questa Elabora la Matrice in caso di Spostamento verso il Basso
    Sub Elabora_Matrice4x4_Down(ByRef Matr2048 As Integer(,))

        ' Slides and merges every column toward row 4. The outer loop runs as many passes as
        ' NumericUpDown1 shows; each pass walks rows 4 to 2 and, in every cell, slides a tile down
        ' into an empty cell and merges two equal tiles only on passes 0 and 2. A merged tile
        ' doubles, adds its value to Punteggio and Punti_Mossa and goes to
        ' Verifica_Ultima_Potenza.
        Dim C As Integer = 0
        Scambio_ok = False
        ' Punti_Mossa holds only the last permitted move's points, so the one-step undo can take
        ' them back off Punteggio; a blocked move leaves them alone.
        If Move_D = True Then Punti_Mossa = 0
        'Il ciclo viene ripetuto tante volte quanto indicato dal livello di autocompletamento
        While C < Me.NumericUpDown1.Value

            ' Example for one column whose rows 1 to 4 hold 2, 2, 2, 2: with one pass, pass 0
            ' merges rows 4 and 3 and slides the rest, giving 1, 2, 2, 4 and 4 points; with three
            ' passes, pass 2 also merges the two 2 tiles, giving 1, 1, 4, 4 and 8 points.
            For R = 4 To 2 Step -1
                For Cl = 1 To 4

                    If Matr2048(R, Cl) = 1 And Matr2048(R - 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R - 1, Cl)
                        Matr2048(R - 1, Cl) = 1
                        Scambio_ok = True
                    End If

                    If C = 0 Or C = 2 Then

                        If Matr2048(R, Cl) = Matr2048(R - 1, Cl) And Matr2048(R, Cl) > 1 Then
                            Matr2048(R, Cl) *= 2
                            Matr2048(R - 1, Cl) = 1
                            Punteggio += Matr2048(R, Cl)
                            Punti_Mossa += Matr2048(R, Cl)
                            Scambio_ok = True

                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)

                            Verifica_Ultima_Potenza(Matr2048(R, Cl))
                        End If
                    End If

                    If Matr2048(R, Cl) = 1 And Matr2048(R - 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R - 1, Cl)
                        Matr2048(R - 1, Cl) = 1
                        Scambio_ok = True

                    End If

                Next

            Next
            C += 1
        End While


        '''''''''In caso di Scambio del blocco occorre far scorrere in avanti 
        C = 1
        ' Repeats slide passes until one moves nothing, so the tiles end packed against row 4
        ' whatever the pass count; this loop merges nothing.
        While C = 1
            C = 0
            For R = 4 To 2 Step -1
                For Cl = 1 To 4

                    If Matr2048(R, Cl) = 1 And Matr2048(R - 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R - 1, Cl)
                        Matr2048(R - 1, Cl) = 1
                        C = 1
                        Scambio_ok = True
                    End If
                Next
            Next

        End While

    End Sub

    'Se matrice Muove con una qualsiasi CELLA restituisce vero se tutte le cella Matrice4x4 restano al suo posto restituisce False
    'Questa Elabora la Matrice in caso di Spostamento verso l'Alto
    Sub Elabora_Matrice4x4_UP(ByRef Matr2048 As Integer(,))

        ' Mirror of Elabora_Matrice4x4_Down toward row 1: rows 1 to 3 are walked top down, each
        ' compared with the row below it, with merges on passes 0 and 2 and a final packing loop.
        Dim C As Integer = 0
        Scambio_ok = False
        If Move_U = True Then Punti_Mossa = 0

        While C < Me.NumericUpDown1.Value

            For R = 1 To 3
                For Cl = 4 To 1 Step -1

                    If Matr2048(R, Cl) = 1 And Matr2048(R + 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R + 1, Cl)
                        Matr2048(R + 1, Cl) = 1
                        Scambio_ok = True
                    End If


                    If C = 0 Or C = 2 Then

                        If Matr2048(R, Cl) = Matr2048(R + 1, Cl) And Matr2048(R, Cl) > 1 Then
                            Matr2048(R, Cl) *= 2
                            Matr2048(R + 1, Cl) = 1
                            Punteggio += Matr2048(R, Cl)
                            Punti_Mossa += Matr2048(R, Cl)
                            Scambio_ok = True

                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)

                            Verifica_Ultima_Potenza(Matr2048(R, Cl))
                        End If
                    End If

                    If Matr2048(R, Cl) = 1 And Matr2048(R + 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R + 1, Cl)
                        Matr2048(R + 1, Cl) = 1
                        Scambio_ok = True
                    End If

                Next

            Next

            C += 1

        End While


        '''''''''In caso di Scambio del blocco occorre far scorrere in avanti 
        C = 1
        While C = 1
            C = 0
            For R = 1 To 3
                For Cl = 4 To 1 Step -1

                    If Matr2048(R, Cl) = 1 And Matr2048(R + 1, Cl) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R + 1, Cl)
                        Matr2048(R + 1, Cl) = 1
                        C = 1
                        Scambio_ok = True
                    End If

                Next

            Next

        End While
    End Sub

    'Se matrice Muove con una qualsiasi CELLA restituisce vero se tutte le cella Matrice4x4 restano al suo posto restituisce False
    'Questa Elabora la Matrice in caso di Spostamento verso Sinistra
    Sub Elabora_Matrice4x4_Left(ByRef Matr2048 As Integer(,))

        ' Mirror of the downward routine along the rows toward column 1, walking columns 1 to 3
        ' and comparing each with the column to its right.
        Dim C As Integer = 0
        Scambio_ok = False
        If Move_L = True Then Punti_Mossa = 0
        While C < Me.NumericUpDown1.Value

            For R = 1 To 4
                For Cl = 1 To 3

                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl + 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl + 1)
                        Matr2048(R, Cl + 1) = 1
                        Scambio_ok = True
                    End If


                    If C = 0 Or C = 2 Then

                        If Matr2048(R, Cl) = Matr2048(R, Cl + 1) And Matr2048(R, Cl) > 1 Then
                            Matr2048(R, Cl) *= 2
                            Matr2048(R, Cl + 1) = 1
                            Punteggio += Matr2048(R, Cl)
                            Punti_Mossa += Matr2048(R, Cl)
                            Scambio_ok = True

                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)

                            Verifica_Ultima_Potenza(Matr2048(R, Cl))
                        End If
                    End If


                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl + 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl + 1)
                        Matr2048(R, Cl + 1) = 1
                        Scambio_ok = True
                    End If

                Next
            Next

            C += 1
        End While


        C = 1
        While C = 1
            C = 0

            For R = 1 To 4
                For Cl = 1 To 3

                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl + 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl + 1)
                        Matr2048(R, Cl + 1) = 1
                        C = 1
                        Scambio_ok = True
                    End If

                Next
            Next

        End While

    End Sub

    'Se matrice Muove con una qualsiasi CELLA restituisce vero se tutte le cella Matrice4x4 restano al suo posto restituisce False
    'Elabora la Matrice in caso di Spostamento verso Destra
    Sub Elabora_Matrice4x4_Right(ByRef Matr2048 As Integer(,))
        ' Mirror of the downward routine along the rows toward column 4, walking columns 4 to 2
        ' and comparing each with the column to its left.
        Dim C As Integer = 0
        Scambio_ok = False
        If Move_R = True Then Punti_Mossa = 0
        While C < Me.NumericUpDown1.Value

            For R = 1 To 4
                For Cl = 4 To 2 Step -1

                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl - 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl - 1)
                        Matr2048(R, Cl - 1) = 1
                        Scambio_ok = True

                    End If


                    If C = 0 Or C = 2 Then

                        If Matr2048(R, Cl) = Matr2048(R, Cl - 1) And Matr2048(R, Cl) > 1 Then
                            Matr2048(R, Cl) *= 2
                            Matr2048(R, Cl - 1) = 1
                            Punteggio += Matr2048(R, Cl)
                            Punti_Mossa += Matr2048(R, Cl)
                            Scambio_ok = True

                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)

                            Verifica_Ultima_Potenza(Matr2048(R, Cl))
                        End If
                    End If

                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl - 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl - 1)
                        Matr2048(R, Cl - 1) = 1
                        Scambio_ok = True

                    End If

                Next
            Next

            C += 1
        End While


        C = 1
        While C = 1
            C = 0
            For R = 1 To 4
                For Cl = 4 To 2 Step -1

                    If Matr2048(R, Cl) = 1 And Matr2048(R, Cl - 1) > 1 Then
                        Matr2048(R, Cl) = Matr2048(R, Cl - 1)
                        Matr2048(R, Cl - 1) = 1
                        C = 1
                        Scambio_ok = True
                    End If
                Next
            Next

        End While

    End Sub


    ''' <summary>
    ''' Marks cells 1 to 4 in both directions empty by storing 1; row and column 0 are left as they
    ''' are.
    ''' </summary>
    Sub Inizializza_Matrice2048(ByRef Matr2048 As Integer(,))

        For R = 1 To 4
            For C = 1 To 4
                'Le celle vuote valgono 1
                Matr2048(R, C) = 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Array.Copy treats both 5 by 5 arrays as flat runs of 25 integers, so the whole board, unused
    ''' index-0 row and column included, is copied; both arrays must have the same shape, and the
    ''' first argument is the source.
    ''' </summary>
    Public Sub Copia_Matrice2048(ByRef Matr2048 As Integer(,), ByRef CopiaMatrice As Integer(,))

        Array.Copy(Matr2048, CopiaMatrice, Matr2048.Length)

    End Sub


    'verifica se è possibile effettuare qualche mossa all'interno della matrice4x4 oppure ha raggiunto lo stato finale
    Sub verifica_Mosse(ByRef Matr2048 As Integer(,))
        ' Decides whether any move is left: an empty cell, or two equal neighbours across a row or
        ' down a column. The move handlers call it only after a move that changed nothing, so
        ' Scambio_ok is False here.
        Dim LibState As Boolean = False

        For R = 1 To 4
            For C = 1 To 4
                If Matr2048(R, C) = 1 Then LibState = True
            Next
        Next

        For R = 1 To 4
            For C = 1 To 3
                If Matr2048(R, C) = Matr2048(R, C + 1) Then LibState = True
            Next
        Next

        For C = 1 To 3
            For R = 4 To 1 Step -1
                If Matr2048(C, R) = Matr2048(C + 1, R) Then LibState = True
            Next
        Next


        ' In normal play a board with no move left shows Game_Over and ends the check.
        If LibState = False And AutoOn = False Then
            If Audio_On Then Threading.Thread.Sleep(100)
            If Audio_On Then Suono1.Play()
            Game_Over.Show()
            Exit Sub
        End If

        ' In automatic play a board with no move left, or a blocked move with moves left, clears
        ' Mosse_Auto so Button_Auto_Click tries an up move later; a board with no move left also
        ' clears AutoOn, which ends the loop.
        If LibState = False And AutoOn = True Then
            Mosse_Auto = False
        End If

        If Scambio_ok = False And AutoOn = True And LibState = True Then
            Mosse_Auto = False
        End If

        If Scambio_ok = False And AutoOn = True And LibState = False Then
            AutoOn = False
        End If

    End Sub

    ''' <summary>
    ''' Places the opening pair when the state is Azzerato and one tile otherwise; the switch to
    ''' Avviato comes first, so the recursive call takes the Else branch and adds only the second
    ''' tile.
    ''' </summary>
    Sub Random_Matrice4x4_2048()

        If Stato_eventi = Stato.Azzerato Then
            Stato_eventi = Stato.Avviato
            Estrai()
            ' Both opening tiles come from Generatore, so they differ without the pause; it only
            ' spaces the two tiles.
            Threading.Thread.Sleep(200)
            Random_Matrice4x4_2048()
        Else
            Estrai()
        End If

    End Sub

    ''' <summary>
    ''' Draws a random row and column from 1 to 4 until it hits an empty cell, then stores a 2 or 4
    ''' there and records its key. It needs at least one empty cell to finish; its callers run it
    ''' after a reset or a changing move, both of which leave one.
    ''' </summary>
    Sub Estrai()

        Dim C, R As Integer

        Do
            C = Generatore.Next(1, 5)
            R = Generatore.Next(1, 5)
            If Matrice4x4(C, R) = 1 Then
                Matrice4x4(C, R) = Rand_2_4()
                Indx_Nuovo_Val = CStr(C) & "-" & CStr(R)
                Exit Do
            End If
        Loop

    End Sub


    ''' <summary>
    ''' Picks 2 in four cases out of five and 4 in one, from a single draw of 0 to 4.
    ''' </summary>
    Public Function Rand_2_4() As Integer

        Dim pickFrom() As Integer = {2, 2, 2, 2, 4}
        Rand_2_4 = pickFrom(Generatore.Next(0, 5))

    End Function

    ''' <summary>
    ''' Compares the score with the stored record, writes a new record with moves, player name and
    ''' highest tile to the settings, and refreshes the four record labels and the status line from
    ''' the settings.
    ''' </summary>
    Private Sub Controlla_Punteggio()

        ' A higher score overwrites the record at once, but the sound and red label happen only the
        ' first time Nuovo_Record is set.
        Dim Varia As Integer = Punteggio - My.Settings.Record

        If Varia > 0 Then
            Giocatore = TextBox_Nome.Text
            My.Settings.Record = Punteggio
            My.Settings.Mosse_Rec = mosse
            My.Settings.Nome = Giocatore
            My.Settings.Max_Valore = Max_Potenza_Raggiunta
            My.Settings.Save()
            If Audio_On Then Threading.Thread.Sleep(200)
            If Nuovo_Record = False Then
                Nuovo_Record = True
                If Audio_On Then Suono2.play()
                Label1.ForeColor = Color.Red
            End If

        End If

        Label1.Text = "Punteggio Record: " & My.Settings.Record
        Label2.Text = "Mosse: " & My.Settings.Mosse_Rec
        Label3.Text = "Record di: " & My.Settings.Nome
        Label4.Text = "Max_Val: " & My.Settings.Max_Valore
        TSLabel_Stato.Text = "Stato: Punteggio " & CStr(Punteggio) & "   Mosse " & CStr(mosse)

    End Sub


    ''' <summary>
    ''' Builds the 16 cell picture boxes in Panel1, stored at indices 1 to 16 row by row, each 84
    ''' pixels square with a 2 pixel gap; the tag holds row-dash-column, the key the redraw and
    ''' Indx_Nuovo_Val use. Example: row 2, column 3 is index 7 at X = 13 + 2 * 86 = 185, Y = 12 +
    ''' 86 = 98.
    ''' </summary>
    Sub CreaSchema4X4Classic2048()

        Panel1.Controls.Clear()

        ' ReDim with 16 gives slots 0 to 16; slot 0 stays Nothing.
        ReDim Mat4x4Pict_2048(16)
        'Posiziona i 16 pictureBox in Sequenza R-C = 1-1  1-2  1-3  1-4 ;  2-1  2-2  2-3  2-4 ;  3-1  3-2  3-3  3-4 ; 4-1  4-2  4-3  4-4 
        Dim X As Integer
        Dim Y As Integer = 12
        Dim L As Integer = 84
        Dim iIn As Integer = 0

        For i As Integer = 1 To 4
            X = 13
            For j As Integer = 1 To 4
                iIn += 1
                Mat4x4Pict_2048(iIn) = New PictureBox
                Mat4x4Pict_2048(iIn).AutoSize = False
                Mat4x4Pict_2048(iIn).Font = New Font("Arial", 12, FontStyle.Bold)
                Mat4x4Pict_2048(iIn).Size = New Size(L, L)
                Mat4x4Pict_2048(iIn).Location = New Point(X, Y)
                Mat4x4Pict_2048(iIn).BackColor = Scelta_Colori(TipoGrafica)
                Mat4x4Pict_2048(iIn).ForeColor = Color.Maroon
                Mat4x4Pict_2048(iIn).Name = "Cella_" & i.ToString & "-" & j.ToString
                Mat4x4Pict_2048(iIn).Text = j.ToString
                Mat4x4Pict_2048(iIn).Tag = i.ToString & "-" & j.ToString
                Mat4x4Pict_2048(iIn).BackgroundImageLayout = ImageLayout.Center
                Panel1.Controls.Add(Mat4x4Pict_2048(iIn))
                X += L + 2
            Next
            Y += L + 2
        Next

    End Sub


    ''' <summary>
    ''' Highlights the button that made the move, read from its Tag ("L", "R", "U" or "D"), and
    ''' counts the move only in the started state.
    ''' </summary>
    Private Sub cambia_colore_P(ByVal sender As Object)

        Dim p As String = sender.tag
        But_L.BackColor = Color.White
        But_R.BackColor = Color.White
        But_UP.BackColor = Color.White
        But_Down.BackColor = Color.White

        Select Case p
            Case "L" : But_L.BackColor = Color.DarkOliveGreen
            Case "R" : But_R.BackColor = Color.DarkOliveGreen
            Case "U" : But_UP.BackColor = Color.DarkOliveGreen
            Case "D" : But_Down.BackColor = Color.DarkOliveGreen
        End Select

        If Stato_eventi = Stato.Avviato Then
            mosse = mosse + 1
            TSLabel_Stato.Text = "Stato: Punteggio " & CStr(Punteggio) & "   Mosse " & CStr(mosse)
        End If

    End Sub

    ''' <summary>
    ''' Plays the selected animation style on one picture box. Threading.Thread.Sleep blocks the UI
    ''' thread between frames, so each frame is drawn or refreshed by hand; a Nothing box, meaning
    ''' no new tile was found, returns right after InMovimento is set.
    ''' </summary>
    Sub Animazione_Pbx(ByRef Pbx As PictureBox)
        InMovimento = True
        If Pbx Is Nothing Then Exit Sub
        Me.Refresh()

        '''''''''''''''''''ANIMAZIONE 2 '''''''''''''''
        If Animazione2ToolStrip.Checked = True Then

            Dim P As Point
            Dim incr As Integer
            Dim Contr As Integer

            Pbx.BringToFront()
            incr = 3
            Contr = 1

            ' Style 2 shrinks the box 3 pixels per side five times while shifting it 1 pixel right
            ' and down, then grows and shifts it back by the same amounts, so it ends at its 84 by
            ' 84 size and place.
            For C = 1 To 5
                Pbx.Width -= incr
                Pbx.Height -= incr
                Threading.Thread.Sleep(1)
                P = New Point(Pbx.Left + Contr, Pbx.Top + Contr)
                Pbx.Location = P
            Next


            For C = 1 To 5
                Pbx.Width += incr
                Pbx.Height += incr
                Threading.Thread.Sleep(50)
                P = New Point(Pbx.Left - Contr, Pbx.Top - Contr)
                Pbx.Location = P
                Pbx.Refresh()
            Next


            '''''''''''''''''''ANIMAZIONE 1'''''''''''''''
        ElseIf Animazione1ToolStrip.Checked = True Then

            Dim grafBitMap As Bitmap

            ' Style 1 takes the image off the box and draws it through CreateGraphics at heights
            ' -84 to 0, 85 frames sliding down into the cell; such drawing is not kept on repaint,
            ' so the image is put back at the end.
            grafBitMap = Pbx.Image
            Pbx.Image = Nothing
            Pbx.Refresh()

            For iY As Integer = -84 To 0

                Using grafico As Graphics = Pbx.CreateGraphics
                    grafico.DrawImage(grafBitMap, 0, iY, 84, 84)
                End Using

                Threading.Thread.Sleep(2)
            Next

            ''''''' riattacca correttamente la bitmap sopra 
            Pbx.Image = grafBitMap
            Pbx.Refresh()

            '''''''''ANIMAZIONE 3'''''''''''''''

        ElseIf Animazione3ToolStrip.Checked = True Then

            Dim grafBitMap As Bitmap

            grafBitMap = Pbx.Image
            Pbx.Image = Nothing
            Pbx.Refresh()

            ' Style 3 draws the image centred and growing from 0 to 84 pixels: at step 20 a 20
            ' pixel square at 32, 32, at step 84 the whole cell.
            For ival As Integer = 0 To 84
                Using grafico As Graphics = Pbx.CreateGraphics
                    grafico.DrawImage(grafBitMap, 42 - ival \ 2, 42 - ival \ 2, ival, ival)
                End Using

                Threading.Thread.Sleep(2)

            Next

            Pbx.Image = grafBitMap
            Pbx.Refresh()

        End If

    End Sub


    ''''''''''''''''''''''''''''''''''' Visualizza_Immagine_Celle2048  Visualizza Matrice 4x4 con le immagini dei vari elementi nelle pictureBox in presenza di qualsiasi mossa
    Sub Visualizza_Immagine_Celle2048(ByRef Matr2048 As Integer(,))
        ' Redraws every cell from the board and then animates the new tile; only in the started
        ' state does it go on to the record check and to Salva, so resets, undos and replays are
        ' not logged.
        Dim idxN As Integer
        Dim nCl As String = ""
        Dim VA As String

        ' Finds each picture's cell by comparing its tag with every row-dash-column key, 16
        ' pictures times 16 keys.
        For Num_Cla = 1 To 16
            nCl = ""
            nCl = Mat4x4Pict_2048(Num_Cla).Tag        'nCl = "1-1" ; "1-2" ;  "1-3" ; "1-4" ;  ....  "2-1" ;  "2-2"  ;...... ;  "4-1" …. "4-4" .(incrementa e' colonna di Matrice4x4 

            For C = 1 To 4
                For R = 1 To 4
                    VA = CStr(C) & "-" & CStr(R)

                    If VA = nCl Then
                        If Matr2048(C, R) = 1 Then
                            Mat4x4Pict_2048(Num_Cla).Image = Nothing
                        Else
                            ' Tile value v uses image log2(v) - 1: 2 is image 0, 2048 image 10,
                            ' and 8192 image 12, the last of the 13.
                            Mat4x4Pict_2048(Num_Cla).Image = ImageList1.Images.Item(CInt(Math.Log(Matr2048(C, R), 2)) - 1)
                            ' idxN stays 0 when the new tile is not found. Slot 0 of the picture
                            ' array is Nothing, and Animazione_Pbx returns on Nothing.
                            If VA = Indx_Nuovo_Val Then idxN = Num_Cla
                        End If

                    End If

                Next
            Next

        Next

        ' PictureBox1 shows the highest tile reached; a maximum of 0 or 1 has no image.
        If Max_Potenza_Raggiunta > 1 Then
            PictureBox1.BackgroundImage = ImageList1.Images.Item(CInt(Math.Log(Max_Potenza_Raggiunta, 2)) - 1)
        End If

        If Animazione_On = True Then Animazione_Pbx(Mat4x4Pict_2048(idxN))
        Me.Refresh()

        If Stato_eventi = Stato.Avviato Then
            Controlla_Punteggio()
            Salva(Indx_Nuovo_Val)
        End If

    End Sub


    ''' <summary>
    ''' Shows the clock while reset and, while started, the time since Partenza: the difference in
    ''' days becomes a DateTime whose time part is the elapsed time, so 90 seconds shows as
    ''' 00:01:30. Other states leave the label unchanged, so it stops after an undo.
    ''' </summary>
    Private Sub Timer1_Tick(eventSender As Object, eventArgs As EventArgs) Handles Timer1.Tick
        If Stato_eventi = Stato.Azzerato Then
            lblInfo.Text = Date.Now.ToString
            Partenza = Date.Now

        ElseIf Stato_eventi = Stato.Avviato Then
            Tempo = DateTime.FromOADate(Date.Now.ToOADate - Partenza.ToOADate)
            lblInfo.Text = "Tempo:        " & CStr(Tempo)

        End If
    End Sub


    ''' <summary>
    ''' Fills ImageList1 with 13 images of 84 by 84 pixels, image k standing for the tile 2^(k+1),
    ''' in the style of the chosen set, then sets the panel colours and the menu check. Sets 1 to 4,
    ''' 7 and 8 are drawn here, sets 5 and 6 copy the first 13 images of ImageList2 and ImageList3,
    ''' and any other number leaves the list empty.
    ''' </summary>
    Private Sub Crea_Simboli(ByVal TipoSimboli As Int16)

        ''''''''''''''''Inserisce i simboli nell'ImageList1 che conterrà le immagini da associare alle PictureBox
        Dim b As Bitmap = Nothing
        ' Cleared first, so the list holds only the current set.
        ImageList1.Images.Clear()

        ''''''''''''''''''''number image set
        If TipoSimboli = 1 Then

            Dim sbrush As New SolidBrush(Color.Transparent) ' will be changed
            Dim Colore_Fore_Testo As New List(Of Brush)
            Colore_Fore_Testo.Add(Brushes.Black)
            Colore_Fore_Testo.Add(Brushes.Black)
            Colore_Fore_Testo.Add(Brushes.White)
            Colore_Fore_Testo.Add(Brushes.DarkRed)
            Colore_Fore_Testo.Add(Brushes.Blue)
            Colore_Fore_Testo.Add(Brushes.Yellow)
            Colore_Fore_Testo.Add(Brushes.Blue)
            Colore_Fore_Testo.Add(Brushes.Black)
            Colore_Fore_Testo.Add(Brushes.White)
            Colore_Fore_Testo.Add(Brushes.LimeGreen)
            Colore_Fore_Testo.Add(Brushes.White)
            Colore_Fore_Testo.Add(Brushes.DarkRed)
            Colore_Fore_Testo.Add(Brushes.Red)


            ' Each row holds the value shown and the red, green and blue of its disc;
            ' Colore_Fore_Testo gives the text brush for the same row.
            Dim color_sets As Short(,) = {{2, 14, 209, 69},
                                         {4, 255, 127, 39},
                                         {8, 185, 122, 86},
                                         {16, 0, 168, 243},
                                         {32, 225, 184, 44},
                                         {64, 0, 53, 243},
                                         {128, 255, 242, 0},
                                         {256, 196, 255, 14},
                                         {512, 160, 13, 234},
                                         {1024, 155, 112, 77},
                                         {2048, 230, 17, 81},
                                         {4096, 181, 181, 223},
                                         {8192, 91, 92, 67}}


            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    Dim concat As String = color_sets(id, 0).ToString()

                    sbrush = New SolidBrush(Color.FromArgb(255, color_sets(id, 1), color_sets(id, 2), color_sets(id, 3)))

                    g.Clear(Color.Snow)
                    g.FillEllipse(sbrush, -14, -14, 111, 111)
                    sbrush.Dispose()

                    ' Font and left offset follow the digit count: one digit at x 26, two at 18,
                    ' three at 8, and four in a 22 point font at 5.
                    If id < 2 Then
                        Using f = New Font("Arial", 26, FontStyle.Bold)
                            g.DrawString(concat, f, Colore_Fore_Testo(id), New PointF(26, 22))
                        End Using
                    ElseIf id = 2 Then
                        Using f = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(concat, f, Colore_Fore_Testo(id), New PointF(26, 22))
                        End Using
                    ElseIf id > 2 And id < 6 Then
                        Using f = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(concat, f, Colore_Fore_Testo(id), New PointF(18, 22))
                        End Using
                    ElseIf id > 5 And id < 9 Then
                        Using f = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(concat, f, Colore_Fore_Testo(id), New PointF(8, 22))
                        End Using

                    ElseIf id > 8 Then
                        Using f = New Font("Arial", 22, FontStyle.Regular)
                            g.DrawString(concat, f, Colore_Fore_Testo(id), New PointF(5, 26))
                        End Using

                    End If

                End Using
                ImageList1.Images.Add(b)
            Next
            Panel1.BackColor = Color.Snow
            PictureBox1.BackColor = Color.Silver
            ' The menu check uses TipoGrafica rather than the parameter; both callers pass that
            ' same field.
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 2 Then
            Dim sbrush As New SolidBrush(Color.Transparent) ' will be changed

            Dim color_sets As Short(,) = {
                                         {2, 245, 245, 245},
                                         {4, 245, 245, 220},
                                         {8, 242, 177, 121},
                                         {16, 245, 149, 99},
                                         {32, 245, 124, 97},
                                         {64, 255, 10, 10},
                                         {128, 250, 220, 90},
                                         {256, 240, 225, 80},
                                         {512, 235, 200, 0},
                                         {1024, 230, 190, 0},
                                         {2048, 220, 160, 0},
                                         {4096, 0, 0, 0},
                                         {8192, 0, 0, 0}
                                         }

            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Dim concat As String = color_sets(id, 0).ToString()

                    sbrush = New SolidBrush(Color.FromArgb(255, color_sets(id, 1), color_sets(id, 2), color_sets(id, 3)))

                    ' Squares inset 4 pixels; the three lightest colours get dark text and the
                    ' rest white.
                    g.FillRectangle(sbrush, 4, 4, 76, 76)
                    sbrush.Dispose()

                    If id < 3 Then
                        Using f = New Font("Arial", 32, FontStyle.Bold)
                            g.DrawString(concat, f, Brushes.DarkSlateGray, New PointF(24, 20))
                        End Using

                    ElseIf id < 6 And id > 2 Then
                        Using f = New Font("Arial", 32, FontStyle.Bold)
                            g.DrawString(concat, f, Brushes.White, New PointF(12, 20))
                        End Using

                    ElseIf id < 9 And id > 5 Then
                        Using f = New Font("Arial", 28, FontStyle.Bold)
                            g.DrawString(concat, f, Brushes.White, New PointF(6, 22))
                        End Using
                    ElseIf id < 13 And id > 8 Then
                        Using f = New Font("Arial", 22, FontStyle.Bold)
                            g.DrawString(concat, f, Brushes.White, New PointF(5, 26))
                        End Using

                    End If


                End Using
                ImageList1.Images.Add(b)
            Next

            Panel1.BackColor = Color.Gray
            PictureBox1.BackColor = Color.Gray
            ToolStrip_Checked(TipoGrafica)


        ElseIf TipoSimboli = 3 Then

            Dim sbrush As New SolidBrush(Color.FromArgb(255, 220, 220, 220)) ' will be changed
            Dim sbrush2 As New SolidBrush(Color.FromArgb(255, 40, 40, 40)) ' will be changed
            Dim Simbolo As String

            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                    Simbolo = 2 ^ (id + 1)

                    ' Polygon colour runs from black for tile 2 to red 120, green 120, blue 252
                    ' for 8192.
                    sbrush2 = New SolidBrush(Color.FromArgb(255, 10 * id, id * 10, 21 * id))

                    g.FillRectangle(sbrush, 0, 0, 84, 84)
                    ' Polygon with id + 3 sides and side 28 - id centred at 42, 41: a triangle of
                    ' side 28 for tile 2, a 15-sided figure of side 16 for 8192.
                    Poligono_Regolare(g, sbrush2, 28 - id, id + 3, 42, 41, 0, True)
                    sbrush2.Dispose()

                    ' Only four-digit tiles, 1024 and above, also get their number.
                    If id < 13 And id > 8 Then
                        Using f = New Font("Arial", 22, FontStyle.Bold)
                            g.DrawString(2 ^ (id + 1), f, Brushes.White, New PointF(5, 26))
                        End Using
                    End If

                End Using
                ImageList1.Images.Add(b)

            Next

            Panel1.BackColor = Color.IndianRed
            PictureBox1.BackColor = Color.DarkKhaki
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 4 Then

            Dim sbrush As New SolidBrush(Color.Blue) ' will be changed
            Dim sbrush2 As New SolidBrush(Color.Yellow) ' will be changed

            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)
                    g.FillRectangle(sbrush, 0, 0, 84, 84)
                    ' Yellow bar from y = 80 - 6 * id to the bottom: 4 pixels tall for tile 2, 76
                    ' for 8192.
                    g.FillRectangle(sbrush2, 0, 80 - id * 6, 84, 84)
                End Using
                ImageList1.Images.Add(b)
            Next

            Panel1.BackColor = Color.Coral
            PictureBox1.BackColor = Color.Brown
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 5 Then

            ' Needs 13 images in ImageList2, as set 6 needs them in ImageList3.
            For id As Integer = 0 To 12
                'ImageList2 contiene le immagini da inserire in ImageList1
                ImageList1.Images.Add(ImageList2.Images(id))
            Next

            Panel1.BackColor = Color.Brown
            PictureBox1.BackColor = Color.Brown
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 6 Then

            For id As Integer = 0 To 12
                ImageList1.Images.Add(ImageList3.Images(id))
            Next

            Panel1.BackColor = Color.DarkGreen
            PictureBox1.BackColor = Color.DarkGreen
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 7 Then

            Dim Numeri_Romani() As String = {"    I",
                                              "   II",
                                              "  III",
                                              "  IV",
                                              "   V",
                                              "   VI",
                                              "  VII",
                                              " VIII",
                                              "  IX",
                                              "   X",
                                              "  XI",
                                              "  XII",
                                              " XIII"}

            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    g.FillRectangle(Brushes.Navy, 0, 0, 84, 84)
                    Using f = New Font("Georgia", 22, FontStyle.Regular)
                        g.DrawString(Numeri_Romani(id), f, Brushes.Red, New PointF(5, 26))
                    End Using
                End Using
                ImageList1.Images.Add(b)
            Next
            Panel1.BackColor = Color.Tomato
            PictureBox1.BackColor = Color.Navy
            ToolStrip_Checked(TipoGrafica)

        ElseIf TipoSimboli = 8 Then

            ' Letters A to M stand for tiles 2 through 8192 in order.
            Dim Sigle() As String = {"   A",
                                        "   B",
                                        "   C",
                                        "   D",
                                        "   E",
                                        "   F",
                                        "   G",
                                        "   H",
                                        "   I",
                                        "   J",
                                        "   K",
                                        "   L",
                                        "   M"}

            For id As Integer = 0 To 12
                b = New Bitmap(84, 84)
                Using g = Graphics.FromImage(b)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    g.FillRectangle(Brushes.Navy, 0, 0, 84, 84)
                    Using f = New Font("Georgia", 32, FontStyle.Regular)
                        g.DrawString(Sigle(id), f, Brushes.Red, New PointF(-10, 16))
                    End Using
                End Using
                ImageList1.Images.Add(b)
            Next
            Panel1.BackColor = Color.Tomato
            PictureBox1.BackColor = Color.Navy
            ToolStrip_Checked(TipoGrafica)

        End If
    End Sub

    ''' <summary>
    ''' Clears the eight image-set entries and checks the one for TS; a number outside 1 to 8 leaves
    ''' none checked.
    ''' </summary>
    Sub ToolStrip_Checked(ByRef TS As Short)
        ' METTE TUTTI I TOOLSTRIP A FALSE PER POI CHECKARE QUELLO DESIDERATO

        ImmaginiSet1ToolStrip.Checked = False
        ImmaginiSet2ToolStrip.Checked = False
        ImmaginiSet3ToolStrip.Checked = False
        ImmaginiSet4ToolStrip.Checked = False
        ImmaginiSet5ToolStrip.Checked = False
        ImmaginiSet6ToolStrip.Checked = False
        ImmaginiSet7ToolStrip.Checked = False
        ImmaginiSet8ToolStrip.Checked = False

        Select Case TS
            Case 1 : ImmaginiSet1ToolStrip.Checked = True
            Case 2 : ImmaginiSet2ToolStrip.Checked = True
            Case 3 : ImmaginiSet3ToolStrip.Checked = True
            Case 4 : ImmaginiSet4ToolStrip.Checked = True
            Case 5 : ImmaginiSet5ToolStrip.Checked = True
            Case 6 : ImmaginiSet6ToolStrip.Checked = True
            Case 7 : ImmaginiSet7ToolStrip.Checked = True
            Case 8 : ImmaginiSet8ToolStrip.Checked = True
        End Select
    End Sub


    ''' <summary>
    ''' Shows the 13 images of the current set in cells 1 to 13, row by row, and leaves the last
    ''' three empty; the board array is untouched, so the next redraw brings the game back.
    ''' </summary>
    Private Sub VisualizzaTest_Immagini()
        For i As Integer = 0 To 15
            Mat4x4Pict_2048(i + 1).Image = Nothing
        Next

        For i As Integer = 0 To 12
            Mat4x4Pict_2048(i + 1).Image = ImageList1.Images(i)
        Next
    End Sub

    Private Sub printmatrice(ByRef Matr2048 As Integer(,))
        For i As Integer = 1 To 4

        Next
    End Sub

    ''' <summary>
    ''' Fills or outlines a regular polygon with NumeroLati sides of length MisuraLato around
    ''' XCentro, YCentro; with GradiRotazione 0, vertex 0 sits straight above the centre and later
    ''' vertices go clockwise on screen.
    ''' </summary>
    Private Sub Poligono_Regolare(gR As Graphics, Solido As Brush,
                               MisuraLato As Single, NumeroLati As Single,
                               XCentro As Single, YCentro As Single,
                               GradiRotazione As Single, Pieno As Boolean)

        ' converte i gradi di rotazione in radianti
        Dim RadRot As Single = GradiRotazione * Math.PI / 180.0

        'angoli interni
        Dim AngoloPiccolo As Single = 2 * Math.PI / NumeroLati
        Dim Angoli() As Single
        ReDim Angoli(NumeroLati)
        For i As Short = 0 To NumeroLati : Angoli(i) = AngoloPiccolo * i : Next

        'apotema
        Dim Apotema As Single = 0.5 / Math.Tan(Math.PI / NumeroLati)
        ' Circumradius from apothem and half side. Example: side 28 with 3 sides gives apothem
        ' 0.2887 * 28 = 8.08 and radius 16.17, so vertex 0 of the triangle for tile 2 lies at 42,
        ' 24.83.
        Dim Apo As Single = Apotema * MisuraLato

        'raggio
        Dim Raggio As Single = Math.Sqrt(Apo ^ 2 + (MisuraLato / 2) ^ 2)

        'punti x
        Dim PX() As Single
        ReDim PX(NumeroLati)
        For u As Short = 0 To NumeroLati - 1
            PX(u) = XCentro + Raggio * Math.Sin(Angoli(u) + RadRot)
        Next

        'punti y
        Dim PY() As Single
        ReDim PY(NumeroLati)
        For o As Short = 0 To NumeroLati - 1
            PY(o) = YCentro - Raggio * Math.Cos(Angoli(o) + RadRot)
        Next

        'genera il path grafico
        Dim GP As New Drawing2D.GraphicsPath
        ' Joins vertices 0 to n-1 with n-1 lines; CloseFigure adds the side back to vertex 0.
        For u As Short = 0 To NumeroLati - 2
            GP.AddLine(PX(u), PY(u), PX(u + 1), PY(u + 1))
        Next
        GP.CloseFigure()

        'disegnalo
        If Pieno = True Then
            gR.FillPath(Solido, GP)
        Else
            Dim Penna As New Pen(Solido)
            gR.DrawPath(Penna, GP)
        End If
    End Sub

    ''' <summary>
    ''' Appends one line per logged redraw: the 16 cell values in row order, the time, the new-tile
    ''' key and the score, separated by ";". ButtRivedi_Click and HScrollBar1_Scroll read the same
    ''' positions back: 0 to 15 cells, 16 time, 17 key, 18 score.
    ''' </summary>
    Sub Salva(ByVal cAni As String)

        Dim line As String

        ' Appends one line per call to a file named after the player text in the program folder.
        ' Characters that a file name can't hold, "\" and "/" among them, become "_", so the file
        ' stays in that folder.
        Dim Nome_File As String = TextBox_Nome.Text
        For Each Carattere As Char In IO.Path.GetInvalidFileNameChars.Concat("\")
            Nome_File = Nome_File.Replace(Carattere, "_"c)
        Next
        Dim ofile As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\" & Nome_File & ".txt", True)
        line = ""
        For C As Integer = 1 To 4
            For R As Integer = 1 To 4
                line = line & CStr(Matrice4x4(C, R)) & ";"
            Next
        Next

        ofile.WriteLine(line & Now.ToString & ";" & cAni & ";" & Punteggio)
        ofile.Close()
    End Sub

    ''' <summary>
    ''' Toggles replay. On "Rivedi" it resets the game, stops the clock, loads a chosen log file
    ''' into RigaLetta and shows its first line, and the scroll bar then steps through the lines;
    ''' the second click turns the board on show into the live game.
    ''' </summary>
    Private Sub ButtRivedi_Click(sender As Object, e As EventArgs) Handles ButtRivedi.Click

        If ButtRivedi.Text = "Rivedi" Then

            ButtRivedi.Text = "Riprendi gioco"
            ' After the reset the state is Azzerato, so the boards shown during replay are neither
            ' logged nor checked for a record.
            AzzeraToolStripMenuItem_Click(0, e)
            Timer1.Enabled = False
            mosse = 0
            Punteggio = 0
            OpenFileDialog1.Title = "Carica la partita salvata"

            OpenFileDialog1.FileName = ""
            OpenFileDialog1.InitialDirectory = Application.StartupPath
            OpenFileDialog1.Filter = "Schema.txt|*.txt"
            OpenFileDialog1.ShowDialog()
            Dim Schemafile As String = OpenFileDialog1.FileName

            ' An empty name means no file was chosen in the dialog.
            If Schemafile = "" Then Exit Sub

            Dim objReader As New IO.StreamReader(Schemafile)

            ' The file ends with a line break, so the split leaves one last piece that holds no
            ' board; Maximum is Length - 2 to stop before it.
            RigaLetta = objReader.ReadToEnd().Split(CChar(Environment.NewLine))
            objReader.Close()

            HScrollBar1.Maximum = RigaLetta.Length - 2
            HScrollBar1.Minimum = 0
            HScrollBar1.Value = 0
            HScrollBar1.Visible = True

            Dim BigStr() As String
            BigStr = RigaLetta(mosse).Split(New String() {";"}, StringSplitOptions.None)

            Dim C, R As Short
            For i As Integer = 0 To 15
                R = i \ 4
                C = i Mod 4

                ' Field i of the line goes to row i \ 4 + 1 and column i Mod 4 + 1, matching
                ' Salva's row order; field 5 lands in row 2, column 2.
                Matrice4x4(R + 1, C + 1) = BigStr(i)
                If BigStr(i) > Max_Potenza_Raggiunta Then Max_Potenza_Raggiunta = BigStr(i)
            Next

            Visualizza_Immagine_Celle2048(Matrice4x4)
            lblInfo.Text = BigStr(16)
            TSLabel_Stato.Text = "Stato: Punteggio " & CStr(Punteggio) & "   Mosse " & CStr(mosse)

        Else
            ' Resume: the board on show becomes the live game, the state returns to Avviato and
            ' later redraws are logged again.
            Timer1.Enabled = True
            Stato_eventi = Stato.Avviato
            InMovimento = False
            ButtRivedi.Text = "Rivedi"
            HScrollBar1.Visible = False
            If RigaLetta IsNot Nothing Then Array.Clear(RigaLetta, 0, RigaLetta.Length)

        End If

    End Sub

    ''' <summary>
    ''' Lines of the loaded log, shared by ButtRivedi_Click and HScrollBar1_Scroll.
    ''' </summary>
    Dim RigaLetta() As String
    ''' <summary>
    ''' Suono1 plays on game over, Suono2 on a new record and Suono4 when a goal tile is reached.
    ''' </summary>
    Dim Suono1 As Object = New System.Media.SoundPlayer("C:\Windows\Media\chord.wav")
    Dim Suono2 As Object = New System.Media.SoundPlayer("C:\Windows\Media\tada.wav")
    Dim Suono3 As Object = New System.Media.SoundPlayer("C:\Windows\Media\notify.wav")
    Dim Suono4 As Object = New System.Media.SoundPlayer(My.Resources.win)
    Dim Suono5 As Object = New System.Media.SoundPlayer(My.Resources.VGOMyMove)

    ''' <summary>
    ''' Shows the logged line at the scroll position, with animation off during the redraw and set
    ''' back from the menu check afterwards. The highest tile is recomputed from the line, and score
    ''' and new-tile key are read when the line has more fields than the 17 of cells and time.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll
        Animazione_On = False
        If RigaLetta Is Nothing Then Exit Sub

        mosse = HScrollBar1.Value
        ' m holds the line last shown, so repeated Scroll events at the same value do nothing; it
        ' starts at 0, the line ButtRivedi_Click already shows.
        If mosse = m Then Exit Sub

        Dim BigStr() As String
        BigStr = RigaLetta(mosse).Split(New String() {";"}, StringSplitOptions.None)

        Dim C, R As Short
        Dim Maxval As Int32

        For i As Integer = 0 To 15

            R = i \ 4 + 1
            C = i Mod 4 + 1
            Matrice4x4(R, C) = BigStr(i)
            If BigStr(i) > Maxval Then Maxval = BigStr(i)
        Next
        m = mosse

        Max_Potenza_Raggiunta = Maxval

        If BigStr.Length <> 17 Then

            Indx_Nuovo_Val = BigStr(17)
            Punteggio = BigStr(18)

        End If

        Visualizza_Immagine_Celle2048(Matrice4x4)
        Application.DoEvents()
        lblInfo.Text = BigStr(16)
        lblInfo.Refresh()
        TSLabel_Stato.Text = "Stato: Punteggio " & CStr(Punteggio) & "   Mosse " & CStr(mosse)
        Animazione_On = AnimazioneOnoffToolStrip.Checked


    End Sub
    ''' <summary>
    ''' Index of the log line last shown by HScrollBar1_Scroll.
    ''' </summary>
    Dim m As Integer

End Class
