' Replays a recorded game from a text file, restores a suspended game, toggles game recording and
' sets the difficulty level. ButtRivedi_Click loads every line of the replay file into RigaLetta,
' checks the first line, shows it on the board and sizes HScrollBar1 to the line count. Moving the
' scroll bar then calls Scorre_Matrice to draw the chosen line. Stato_eventi is shared: replay
' sets it to 5, returning to play or resuming sets it to 1, and LivChoose acts only while it is 0.
' CaricaSospesa expects RigaLettaInSospensione to be filled beforehand, with fields at indices 1
' to 28.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ButtRivedi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtRivedi.Click
        ' Stato_eventi is 1 once play has resumed, and clicks in that state are ignored.
        If Stato_eventi = 1 Then Exit Sub
        ' The button text picks the branch: "rivedi" starts a replay, and any other text ends the
        ' replay and returns to play.
        If ButtRivedi.Text = "rivedi" Then
            AzzeraToolStripMenuItem_Click(0, e)
            ButtonAvvia.Enabled = False
            Timer1.Enabled = False
            mosse = 0
            Punteggio = 0
            OpenFileDialog1.Title = "Carica la partita salvata"
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.InitialDirectory = Application.StartupPath & "\Risorse\Replay"    'Percorso cartella di partenza
            OpenFileDialog1.Filter = "Schema.txt|*.txt"
            OpenFileDialog1.ShowDialog()
            Dim Nomefile = OpenFileDialog1.FileName
            ' An empty file name after the dialog means it was cancelled, so the start button is
            ' enabled again and nothing is loaded.
            If Nomefile = "" Then
                ButtonAvvia.Enabled = True
                Exit Sub
            End If
            ' Only at level 0 does the text change. At other levels it stays "rivedi", so the next
            ' click opens another replay rather than leaving this one.
            If Livello_Diff = 0 Then ButtRivedi.Text = "gioca"
            ButtonAvvia.Text = ""
            Animazione_On = False
            Stato_eventi = 5
            ButtonAvvia.Enabled = False
            But_UP.Visible = False
            But_Down.Visible = False
            GroupBox1.Enabled = False
            Dim i As Short
            ' The title shows at most the last 65 characters of the path. A 100-character path
            ' shows characters 35 to 99 after the dots.
            i = Nomefile.Length
            If i > 65 Then i = 65
            Me.Text = ".... " + Nomefile.Substring(Nomefile.Length - i)
            Dim LeggiFile_Caricato As New System.IO.StreamReader(Nomefile)
            Dim DatiLetti As String = LeggiFile_Caricato.ReadToEnd()
            ' Split receives a String where a Char is expected, so it splits on the first
            ' character of NewLine only. Every line after the first keeps a leading line feed, and
            ' a file that ends with a newline leaves a last element holding just that line feed
            ' (empty where NewLine is a line feed alone).
            RigaLetta = DatiLetti.Split(Environment.NewLine)
            LeggiFile_Caricato.Close()
            ' mosse was just set to 0, so this splits the first recorded line.
            Dim ValoreRiga() As String = RigaLetta(mosse).Split(";")
            'verifica file
            If RigaLetta(RigaLetta.Length - 1) <> Environment.NewLine.Substring(1) Or Not (ValoreRiga.Length = 19 Or ValoreRiga.Length = 17) Then
                'errore file illegibile
                Me.Text = "2048 the Game ... errore nel file"
                TextBox_Nome.Text = "errore nel file"
                ButtRivedi.Text = "errore"
                ButtonAvvia.Text = "errore"
                ButtRegistra.Text = "errore"
                Me.Refresh()
                Suono1.Play()
                ' The pause keeps the error texts on screen for two seconds before the form is
                ' reset.
                System.Threading.Thread.Sleep(2000)
                AzzeraToolStripMenuItem_Click(0, New System.EventArgs)
                Exit Sub
            End If
            ' Length - 2 leaves out the trailing element that follows the final line break. Eleven
            ' recorded lines split into 12 elements, so the maximum is 10 and the scroll range
            ' covers indices 0 to 10.
            HScrollBar1.Maximum = RigaLetta.Length - 2
            HScrollBar1.Minimum = 0
            HScrollBar1.Value = 0
            ' j holds the last position shown, so the scroll handler redraws only when the
            ' position changes.
            j = 0
            HScrollBar1.Visible = True
            For w As Integer = 0 To 15
                Dim d1 As Short
                Dim d2 As Short
                ' Cell w goes to 1-based row w\4+1 and column w Mod 4+1. For example, w = 6 gives
                ' (2,3).
                d1 = w \ 4
                d2 = w Mod 4
                Matrice4x4(d1 + 1, d2 + 1) = ValoreRiga(w)
                If ValoreRiga(w) > Max_Potenza_Raggiunta Then
                    Max_Potenza_Raggiunta = ValoreRiga(w)
                End If
            Next

            Visualizza_Immagine_Celle2048(Matrice4x4)
            ' Field 16 of each line is shown as free text in lblInfo.
            lblInfo.Text = ValoreRiga(16)
            TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
        Else
            ' Leaving replay restarts the timer, returns to state 1, clears the loaded lines and
            ' restores animation from the menu setting.
            Timer1.Enabled = True

            Stato_eventi = 1
            InMovimento = False
            ButtRivedi.Text = "rivedi"
            ButtonAvvia.Enabled = True
            ButtonAvvia.Text = "in play "
            HScrollBar1.Visible = False
            Array.Clear(RigaLetta, 0, RigaLetta.Length)
            Animazione_On = AnimazioneOnoffToolStrip.Checked
            But_UP.Visible = True
            But_Down.Visible = True
            Me.Text = "2048 The Game v." + My.Application.Info.Version.ToString()
        End If

    End Sub

    Dim j As Integer
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        mosse = HScrollBar1.Value
        ' Scroll events that leave the value unchanged do not redraw.
        If mosse <> j Then
            Scorre_Matrice(mosse, False)
            j = mosse
        End If
    End Sub
    ''' <summary>
    ''' Draws recorded line pos and moves the scroll bar and j to match, so a later Scroll event at
    ''' the same value is skipped. The highest tile is recomputed from this line alone, starting
    ''' from 0. Ani decides whether the redraw is animated.
    ''' </summary>
    Private Sub Scorre_Matrice(ByVal pos As Integer, ByVal Ani As Boolean)
        If RigaLetta IsNot Nothing Then
            mosse = pos
            HScrollBar1.Value = mosse
            j = mosse
            Dim ValoreRiga() As String = RigaLetta(mosse).Split(";")
            Dim MaxN As Integer
            'carica matrice
            For w As Integer = 0 To 15
                Dim d1 As Short
                Dim d2 As Short
                d1 = w \ 4
                d2 = w Mod 4
                Matrice4x4(d1 + 1, d2 + 1) = ValoreRiga(w)
                If ValoreRiga(w) > MaxN Then
                    MaxN = ValoreRiga(w)
                End If
            Next
            Max_Potenza_Raggiunta = MaxN
            ' A 17-field line has no new-value index or score, so Punteggio keeps the value from
            ' an earlier line.
            If ValoreRiga.Length <> 17 Then
                Indx_Nuovo_Val = ValoreRiga(17)
                Punteggio = ValoreRiga(18)
            End If
            Animazione_On = Ani
            Visualizza_Immagine_Celle2048(Matrice4x4)
            lblInfo.Text = ValoreRiga(16)
            TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
        End If
    End Sub
    Private Sub RegistraPartitaOnOffToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistraPartitaOnOffToolStrip.Click
        Registra_Partita = Not Registra_Partita
        RegistraPartitaOnOffToolStrip.Checked = Registra_Partita
        ' The Boolean is shown as text, so the button reads "True" or "False".
        ButtRegistra.Text = Registra_Partita
        If Registra_Partita Then
            ButtRegistra.BackgroundImage = My.Resources.buttRegistra
        Else
            ButtRegistra.BackgroundImage = My.Resources.buttRegistraBW
        End If
    End Sub
    ''' <summary>
    ''' Fields 1 to 16 fill the board row by row, and fields 17 to 28 restore player, score, moves,
    ''' settings, elapsed time and level. Index 0 is not read.
    ''' </summary>
    Public Sub CaricaSospesa() 'carica partita sospesa 
        'caricamento
        'copia
        For w As Integer = 0 To 15
            Dim d1 As Short
            Dim d2 As Short
            d1 = w \ 4
            d2 = w Mod 4
            Matrice4x4(d1 + 1, d2 + 1) = RigaLettaInSospensione(w + 1)
        Next
        Copia_Matrice2048(Matrice4x4, Matrice_Back1)
        Giocatore = RigaLettaInSospensione(17)
        Punteggio = RigaLettaInSospensione(18)
        mosse = RigaLettaInSospensione(19)
        ' The toggle handlers invert their flag, as RegistraPartitaOnOffToolStrip_Click shows.
        ' Storing the negation first means the call leaves the saved value in place and also
        ' updates the menu check.
        Animazione_On = Not Convert.ToBoolean(RigaLettaInSospensione(20))
        AnimazioneOnoffToolStrip_Click(0, New System.EventArgs)
        Audio_On = Not Convert.ToBoolean(RigaLettaInSospensione(21))
        AudioOnOffToolStrip_Click(0, New System.EventArgs)
        Registra_Partita = Not Convert.ToBoolean(RigaLettaInSospensione(22))
        RegistraPartitaOnOffToolStrip_Click(0, New System.EventArgs)
        NumericUpDown1.Value = Convert.ToInt32(RigaLettaInSospensione(23))
        ' Field 24 feeds both the back-step button text and Back_Bonus.
        Butt_1PassoBack.Text = RigaLettaInSospensione(24)
        Back_Bonus = Convert.ToInt32(RigaLettaInSospensione(24))
        Max_Potenza_Raggiunta = Convert.ToInt32(RigaLettaInSospensione(25))
        TipoGrafica = Convert.ToInt32(RigaLettaInSospensione(26))
        ImmSet_Click(TipoGrafica)
        ' Field 27 is the elapsed play time in OLE Automation days. Subtracting it from now moves
        ' the start time back so the elapsed time carries on. For example, 0.5 puts the start 12
        ' hours ago.
        Dim Partenza_OADate As Double = DateTime.Now.ToOADate - RigaLettaInSospensione(27)
        Partenza = DateTime.FromOADate(Partenza_OADate)
        Livello_Diff = RigaLettaInSospensione(28)
        ' All four menu checks are cleared before the one for the saved level is set, so a level
        ' outside 0 to 3 leaves none checked.
        Me.FacileToolStrip.Checked = False
        Me.MediaToolStrip.Checked = False
        Me.DifficileToolStrip.Checked = False
        Me.MoltoDifficileToolStrip.Checked = False
        Me.GroupBox1.Enabled = False
        Select Case Livello_Diff
            Case 0
                Me.FacileToolStrip.Checked = True
                RadioBF.Checked = True
                Lbl_Diff.Text = "Diff: Facile"
            Case 1
                Me.MediaToolStrip.Checked = True
                RadioBM.Checked = True
                Lbl_Diff.Text = "Diff: Media"
            Case 2
                Me.DifficileToolStrip.Checked = True
                RadioBD.Checked = True
                Lbl_Diff.Text = "Diff: Difficile"
            Case 3
                Me.MoltoDifficileToolStrip.Checked = True
                RadioBMoreD.Checked = True
                Lbl_Diff.Text = "Diff: Molto_Difficile"
        End Select

        ' Resuming enters state 1 and greys out the replay button, so a replay cannot start during
        ' the resumed game.
        Stato_eventi = 1
        InMovimento = False
        ButtRivedi.Text = ""
        ButtRivedi.BackgroundImage = My.Resources.buttRivediBW
        ButtonAvvia.Enabled = True
        ButtonAvvia.Text = "in play "
        TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
    End Sub
    ''' <summary>
    ''' The menu items and radio buttons pass their Tag as the level number, which is converted to
    ''' Integer when LivChoose is called.
    ''' </summary>
    Private Sub LivChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FacileToolStrip.Click, MediaToolStrip.Click, DifficileToolStrip.Click, MoltoDifficileToolStrip.Click
        LivChoose(sender.Tag)
    End Sub
    Private Sub RadioLivel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBF.Click, RadioBM.Click, RadioBD.Click, RadioBMoreD.Click
        LivChoose(sender.Tag)
    End Sub
    Private Sub LivChoose(ByVal livello As Integer)
        ' The level changes only in state 0. Clicks during play or replay are ignored.
        If Stato_eventi = 0 Then
            Livello_Diff = livello
            Call Gestione_Difficolta_Livello(livello)

        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so it runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
