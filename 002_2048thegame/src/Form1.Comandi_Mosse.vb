' Handles Form1's keyboard, mouse-wheel, menu and button input, and holds the 2048 board logic on
' Matrice4x4, a grid used with indexes 1 to 4 where the value 1 marks an empty cell. ProcessCmdKey
' turns keys into calls of the same click handlers the menus and buttons use, and dispatches
' nothing while InMovimento is set. Each Elabora_Matrice4x4 direction slides and merges tiles in
' place, adds to Punteggio and Punti_Mossa, sets Scambio_ok when anything changed and passes each
' merged value to Verifica_Ultima_Potenza, which tracks the highest tile and runs the goal
' rewards. Estrai and Random_Matrice4x4_2048 place new tiles, Consenso_Mosse tests whether a
' direction can change the board, and verifica_Mosse ends the game when no move is left.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs before the focused control sees the key, and every branch returns True, so the key goes
    ''' no further: arrow keys never move focus between buttons. keyData includes modifier bits, so
    ''' Shift+P or Ctrl+Z match no Case and are simply swallowed.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' While an animated move is running nothing is dispatched, so a second move cannot start
        ' on a board that is still being updated.
        If InMovimento Then
            Return True
        Else
            Select Case keyData
                Case Keys.P
                    ' P calls Avvia_Click with no state check, unlike the Avvia menu item, which
                    ' skips it while a game is running.
                    Call Avvia_Click(ButtonAvvia, New EventArgs())
                Case Keys.Down
                    ' Focus moves to the matching arrow button before its click handler runs, as
                    ' it would on a mouse press of that button.
                    But_Down.Focus()
                    Call But_Down_Click(But_Down, New EventArgs())
                Case Keys.Up
                    But_UP.Focus()
                    Call But_UP_Click(But_UP, New EventArgs())
                Case Keys.Left
                    But_L.Focus()
                    Call But_L_Click(But_L, New EventArgs())
                Case Keys.Right
                    But_R.Focus()
                    Call But_R_Click(But_R, New EventArgs())
                Case Keys.D0
                    ' AzzeraToolStripMenuItem_Click never reads its sender, so the 0 passed here
                    ' has no effect.
                    Call AzzeraToolStripMenuItem_Click(0, New EventArgs())
                Case Keys.Escape, Keys.F4
                    Call EsciToolStripMenuItem_Click(0, New EventArgs())
                Case Keys.Z
                    Call Back1PassoToolStrip_Click(0, New EventArgs())
                Case Keys.V
                    Call VisualizzaTest_Immagini()
                Case Keys.H
                    ' H, J and K pick animation styles 1 to 3 exactly like their menu items; those
                    ' handlers do not read the numeric sender.
                    Call Animazione1ToolStrip_Click(1, New EventArgs())
                Case Keys.J
                    Call Animazione2ToolStrip_Click(2, New EventArgs())
                Case Keys.K
                    Call Animazione3ToolStrip_Click(3, New EventArgs())
                Case Keys.D1
                    ' Digit keys 1 to 8 select an image set directly without touching countSetImm,
                    ' so a later wheel step moves on from the last wheel or menu position, not
                    ' from this set.
                    Call ImmSet_Click(1)
                Case Keys.D2
                    Call ImmSet_Click(2)
                Case Keys.D3
                    Call ImmSet_Click(3)
                Case Keys.D4
                    Call ImmSet_Click(4)
                Case Keys.D5
                    Call ImmSet_Click(5)
                Case Keys.D6
                    Call ImmSet_Click(6)
                Case Keys.D7
                    Call ImmSet_Click(7)
                Case Keys.D8
                    Call ImmSet_Click(8)
                Case Keys.F1
                    Call GuidaToolStripMenuItem_Click(0, New EventArgs())
                Case Keys.F12
                    ' F12 opens Credits as the About menu does, with Form1 disabled meanwhile.
                    Me.Enabled = False
                    Credits.Show()
                Case Keys.Add
                    ' The bounds checks keep the + and - keys inside the control's range;
                    ' NumericUpDown throws if Value is set outside Minimum and Maximum.
                    If NumericUpDown1.Value < NumericUpDown1.Maximum Then
                        NumericUpDown1.Value += 1
                    End If
                Case Keys.Subtract
                    If NumericUpDown1.Value > NumericUpDown1.Minimum Then
                        NumericUpDown1.Value -= 1
                    End If
                Case Keys.F10
                    Call HallOfFameToolStrip_Click(0, New EventArgs())
                Case Keys.R
                    Call RegistraPartitaOnOffToolStrip_Click(0, New EventArgs())
                Case Keys.S
                    Call AudioOnOffToolStrip_Click(0, New EventArgs())
                Case Keys.A
                    Call AnimazioneOnoffToolStrip_Click(0, New EventArgs())
                Case Keys.B
                    ' Pause is offered only while a game is running (Stato_eventi = 1), the same
                    ' test PausaToolStrip_Click uses.
                    If Stato_eventi = 1 Then
                        FormBreak.Show()
                    End If
            End Select
            keyData = Nothing
            Return True
        End If

    End Function

    Private Sub Touch_Input(sender As Object, e As EventArgs)
        Dim no As Panel = Panel1
    End Sub

    ''' <summary>
    ''' Puts every piece of game state back to the waiting condition (Stato_eventi 0), empties and
    ''' redraws the board and re-enables the controls; the sender is not read, so the key handler
    ''' can pass 0.
    ''' </summary>
    Sub AzzeraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraToolStripMenuItem.Click
        '1 = In gioco 0 = in attesa di avvio
        Stato_eventi = 0
        Punteggio = 0
        Punti_Mossa = 0
        mosse = 0
        BreakTime = 0
        Nuovo_Record = False
        Win = False
        Max_Potenza_Raggiunta = 0
        Ultima_Potenza = 0
        ' A fresh goal list is needed because Verifica_Ultima_Potenza overwrites each reached goal
        ' with 0 so that it fires only once per game.
        Obiettivi_Punteggio = New Integer() {2048, 4096, 8192, 16384, 32768, 65536}
        TextBox_Nome.Text = Giocatore
        ' Filling with 1 empties every playing cell before the board images are redrawn from it.
        Inizializza_Matrice2048(Matrice4x4)
        Call Visualizza_Immagine_Celle2048(Matrice4x4)
        Scambio_ok = True
        InMovimento = False
        ButtonAvvia.Enabled = True
        ButtonAvvia.Text = "PLAY "
        ButtRivedi.BackgroundImage = My.Resources.buttRivedi
        ButtRivedi.Text = "rivedi"
        Animazione_On = AnimazioneOnoffToolStrip.Checked
        ' The Boolean Checked value is converted to text here, so the button shows True or False.
        ButtRegistra.Text = RegistraPartitaOnOffToolStrip.Checked
        But_UP.Visible = True
        But_Down.Visible = True
        Me.Text = ("2048 The Game v." & My.Application.Info.Version.ToString)
        RS = False
        Timer1.Enabled = True
        HScrollBar1.Visible = False
        TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
        GroupBox1.Enabled = True
        Call Gestione_Difficolta_Livello(Livello_Diff)
    End Sub

    ''' <summary>
    ''' Settings are saved before Form1 is disabled, leaving input to the Messaggio form.
    ''' </summary>
    Private Sub EsciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsciToolStripMenuItem.Click
        Messaggio.Show()
        Messaggio.WindowState = FormWindowState.Normal
        My.Settings.Save()
        Me.Enabled = False
    End Sub

    Private Sub TextBox_Nome_Click(sender As Object, e As EventArgs) Handles TextBox_Nome.Click
        Me.Enabled = False
        LoginForm1.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Credits.Show()
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Exactly one of the three animation styles stays checked; the choice goes into My.Settings
    ''' and is written out when My.Settings.Save runs, as in ImmSet_Click or on exit.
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
        Call VisualizzaTest_Immagini()
    End Sub

    Private Sub AnimazioneOnoffToolStrip_Click(sender As Object, e As EventArgs) Handles AnimazioneOnoffToolStrip.Click
        ' The sub-items follow the state that ButtAnimazione_Click sets next, Not Animazione_On,
        ' whether the click or the A key got here.
        Animazione1ToolStrip.Enabled = Not Animazione_On
        Animazione2ToolStrip.Enabled = Not Animazione_On
        Animazione3ToolStrip.Enabled = Not Animazione_On
        Call ButtAnimazione_Click(sender, e)
    End Sub

    Private Sub AudioOnOffToolStrip_Click(sender As Object, e As EventArgs) Handles AudioOnOffToolStrip.Click
        Call ButtAudio_Click(sender, e)
    End Sub

    Private Sub GuidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuidaToolStripMenuItem.Click
        ' The help file is opened through the shell only when it exists in the Risorse\Guida
        ' folder beside the executable; otherwise the F1 key or menu does nothing.
        If IO.File.Exists(Application.StartupPath & "\Risorse\Guida\2048 The Game 9.6.chm") Then Process.Start(Application.StartupPath & "\Risorse\Guida\2048 The Game 9.6.chm")
    End Sub

    Private Sub AvviaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AvviaToolStripMenuItem.Click
        ' The guard keeps the menu from restarting a game that is already running.
        If Stato_eventi <> 1 Then
            Call Avvia_Click(sender, e)
        End If
    End Sub

    Private Sub PausaToolStrip_Click(sender As Object, e As EventArgs) Handles PausaToolStrip.Click
        If Stato_eventi = 1 Then
            FormBreak.Show()
        End If
    End Sub

    Private Sub Butt_1PassoBack_Click(sender As Object, e As EventArgs) Handles Butt_1PassoBack.Click
        Call Back1PassoToolStrip_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each wheel notch moves countSetImm by one. VB's Mod keeps the sign of the dividend, so
    ''' Math.Abs folds negative counts into 0..7 before 1 is added: countSetImm 9 gives set 9 Mod 8
    ''' + 1 = 2, and -3 gives Abs(-3) + 1 = set 4.
    ''' </summary>
    Private Sub Form1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If e.Delta > 0 Then countSetImm += 1
        If e.Delta < 0 Then countSetImm -= 1
        Call ImmSet_Click((Math.Abs(countSetImm Mod 8)) + 1)
    End Sub

    Private Sub ImmaginiSet_Click(sender As Object, e As EventArgs) Handles ImmaginiSet1ToolStrip.Click, ImmaginiSet2ToolStrip.Click, ImmaginiSet3ToolStrip.Click, ImmaginiSet4ToolStrip.Click, ImmaginiSet5ToolStrip.Click, ImmaginiSet6ToolStrip.Click, ImmaginiSet7ToolStrip.Click, ImmaginiSet8ToolStrip.Click
        ' The item's Tag is read as the set number passed on to ImmSet_Click; storing Tag - 1
        ' lines countSetImm up so the wheel continues from the chosen set.
        countSetImm = Convert.ToInt16(sender.tag) - 1
        Call ImmSet_Click(countSetImm + 1)
    End Sub

    ''' <summary>
    ''' Switches the tile graphics to set Ind, saves the choice at once, rebuilds the symbols and
    ''' recolours all 16 cell pictures before redrawing the current board. Clearing InMovimento lets
    ''' ProcessCmdKey accept keys again.
    ''' </summary>
    Private Sub ImmSet_Click(Ind As Integer)
        TipoGrafica = Ind
        My.Settings.Immagini_Set = TipoGrafica
        My.Settings.Save()
        Call Crea_Simboli(TipoGrafica)
        For iy As Integer = 1 To 16
            Me.Mat4x4Pict_2048(iy).BackColor = Scelta_Colori(TipoGrafica)
        Next
        Call Visualizza_Immagine_Celle2048(Matrice4x4)
        InMovimento = False
    End Sub

    Friend Sub HallOfFameToolStrip_Click(sender As Object, e As EventArgs) Handles HallOfFameToolStrip.Click
        ' CheckDirectory runs before a new Holl_Of_Fame window is built, which happens on every
        ' call.
        CheckDirectory()
        Classifica_Gioco = New Holl_Of_Fame
        Classifica_Gioco.Show()
        Me.Enabled = False
    End Sub

    Private Sub ResettaRecordToolStrip_Click(sender As Object, e As EventArgs) Handles ResettaRecordToolStrip.Click
        ' Records can only be reset while no game is running; the default values are written,
        ' saved and then shown in the four labels.
        If Stato_eventi = 0 Then
            My.Settings.Record = 2000
            My.Settings.Mosse_Rec = 100
            My.Settings.Nome = "Pippo"
            My.Settings.Max_Valore = 128
            My.Settings.Save()
            Label1.Text = "Punteggio Record: " & My.Settings.Record
            Label2.Text = "Mosse: " & My.Settings.Mosse_Rec
            Label3.Text = "Record di: " & My.Settings.Nome
            Label4.Text = "Max_Val: " & My.Settings.Max_Valore

        End If

    End Sub

    ''' <summary>
    ''' Left click raises the level and right click lowers it, wrapping within 1 to 8: 8 becomes 1
    ''' on a left click and 1 becomes 8 on a right click. Other mouse buttons write back the
    ''' unchanged value. Livello is a Byte, so the Decimal Value is narrowed on the way in.
    ''' </summary>
    Private Sub ButtAutocompletamento_Click(sender As Object, e As MouseEventArgs) Handles ButtAutocompletamento.MouseUp
        Dim Livello As Byte = NumericUpDown1.Value
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Livello = (Livello Mod 8) + 1
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Livello -= 1
            If Livello < 1 Then Livello = 8
        End If
        NumericUpDown1.Value = Livello
    End Sub

    ''' <summary>
    ''' The button caption always mirrors the level, whether it was changed by click, by the + and -
    ''' keys or directly.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ButtAutocompletamento.Text = NumericUpDown1.Value.ToString
    End Sub

    Private Sub ButtAnimazione_Click(sender As Object, e As EventArgs) Handles ButtAnimazione.Click
        Animazione_On = Not Animazione_On
        If Animazione_On Then ButtAnimazione.BackgroundImage = My.Resources.buttAnimazioneOn Else ButtAnimazione.BackgroundImage = My.Resources.buttAnimazioneOff
        ' Keeping the menu check in step lets the button, the A key and the menu share one on/off
        ' state.
        AnimazioneOnoffToolStrip.Checked = Animazione_On
    End Sub

    Private Sub ButtAudio_Click(sender As Object, e As EventArgs) Handles ButtAudio.Click
        Audio_On = Not Audio_On
        If Audio_On Then ButtAudio.BackgroundImage = My.Resources.buttAudioOn Else ButtAudio.BackgroundImage = My.Resources.buttAudioOff
        AudioOnOffToolStrip.Checked = Audio_On
    End Sub

    ''' <summary>
    ''' Returns True when moving in Direz ("U", "L", "D" or "R") would change the board: some
    ''' neighbouring pair along that direction is two equal tiles or an empty cell with a tile
    ''' behind it. Adjacent pairs are enough, because any gap ahead of a tile leaves some empty cell
    ''' right next to a tile. For "L" on row 1,1,1,2, columns 3 and 4 hold empty then 2, so the
    ''' result is True. Any other Direz string returns False.
    ''' </summary>
    Public Function Consenso_Mosse(ByRef Matr2048(,) As Integer, ByVal Direz As String) As Boolean
        Consenso_Mosse = False

        Select Case Direz
            Case "U"
                For ir As Integer = 1 To 3      'Up
                    For ic As Integer = 4 To 1 Step -1
                        If Matr2048(ir, ic) = Matr2048(ir + 1, ic) And Matr2048(ir, ic) > 1 Then Consenso_Mosse = True
                        If Matr2048(ir, ic) = 1 And Matr2048(ir + 1, ic) > 1 Then Consenso_Mosse = True
                    Next ic
                Next ir
            Case "L"
                For ir As Integer = 1 To 4      'Left
                    For ic As Integer = 1 To 3
                        If Matr2048(ir, ic) = Matr2048(ir, ic + 1) And Matr2048(ir, ic) > 1 Then Consenso_Mosse = True
                        If Matr2048(ir, ic) = 1 And Matr2048(ir, ic + 1) > 1 Then Consenso_Mosse = True
                    Next
                Next
            Case "D"
                For ir As Integer = 4 To 2 Step -1      'Down
                    For ic As Integer = 1 To 4
                        If Matr2048(ir, ic) = 1 And Matr2048(ir - 1, ic) > 1 Then Consenso_Mosse = True
                        If Matr2048(ir, ic) = Matr2048(ir - 1, ic) And Matr2048(ir, ic) > 1 Then Consenso_Mosse = True
                    Next
                Next
            Case "R"
                For ir As Integer = 1 To 4      'Right
                    For ic As Integer = 4 To 2 Step -1
                        If Matr2048(ir, ic) = 1 And Matr2048(ir, ic - 1) > 1 Then Consenso_Mosse = True
                        If Matr2048(ir, ic) = Matr2048(ir, ic - 1) And Matr2048(ir, ic) > 1 Then Consenso_Mosse = True
                    Next
                Next
        End Select
    End Function

    ''' <summary>
    ''' Records P as the latest merged or spawned value. When it beats Max_Potenza_Raggiunta and
    ''' matches an outstanding goal, the reward runs: Win is set only during play, the win sound
    ''' starts in the background, Congratulazioni shows the value, Premio_Bonus applies the bonus
    ''' for the difficulty and Form1 is disabled.
    ''' </summary>
    Sub Verifica_Ultima_Potenza(ByVal P As Integer)
        Ultima_Potenza = P
        If Ultima_Potenza > Max_Potenza_Raggiunta Then
            Max_Potenza_Raggiunta = Ultima_Potenza
            Dim Ind As Integer = Array.IndexOf(Obiettivi_Punteggio, Max_Potenza_Raggiunta)
            If Ind >= 0 Then
                If Stato_eventi = 1 Then Win = True
                My.Computer.Audio.Play(My.Resources.win, AudioPlayMode.Background)
                ' This sleep blocks the UI thread for 200 ms before the congratulation form
                ' appears.
                Threading.Thread.Sleep(200)
                Dim Cong As New Congratulazioni(Max_Potenza_Raggiunta)
                Cong.Show()
                ' Zeroing the reached goal stops the same value from triggering twice;
                ' AzzeraToolStripMenuItem_Click rebuilds the list for the next game.
                Obiettivi_Punteggio(Ind) = 0
                Call Premio_Bonus(Livello_Diff)
                Me.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves every tile toward row 4. The main loop runs NumericUpDown1.Value passes; in each pass
    ''' every cell in rows 4 to 2 pulls a tile down from the cell above if it is empty, may merge
    ''' with it, then pulls again. The closing loop repeats pulls until a full sweep moves nothing,
    ''' so every gap closes whatever the pass count.
    ''' </summary>
    Public Sub Elabora_Matrice4x4_Down(ByRef Matr2048(,) As Integer)
        Dim i As Integer = 0           'i contatore per ciclo sciorinamento
        Scambio_ok = False
        ' Punti_Mossa restarts only when Move_D is set; otherwise the points of this move are
        ' added to what it already holds.
        If Move_D = True Then Punti_Mossa = 0

        While i < NumericUpDown1.Value
            For ir As Integer = 4 To 2 Step -1      'Down
                For ic As Integer = 1 To 4
                    If Matr2048(ir, ic) = 1 And Matr2048(ir - 1, ic) > 1 Then     ' Uno scambio
                        Matr2048(ir, ic) = Matr2048(ir - 1, ic)
                        Matr2048(ir - 1, ic) = 1                            'Rende vuoto alto
                        Scambio_ok = True                                   'Ok scambio
                    End If
                    ' Merges are allowed only on passes 0 and 2, so the level decides whether a
                    ' merged tile can merge again within the same move.
                    If i = 0 Or i = 2 Then
                        If Matr2048(ir, ic) = Matr2048(ir - 1, ic) And Matr2048(ir, ic) > 1 Then
                            ' The lower cell takes the doubled value and the upper one empties;
                            ' that doubled value is what gets scored and checked against the
                            ' goals.
                            Matr2048(ir, ic) *= 2
                            Matr2048(ir - 1, ic) = 1
                            Punteggio += Matr2048(ir, ic)
                            Punti_Mossa += Matr2048(ir, ic)
                            Scambio_ok = True
                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)
                            Verifica_Ultima_Potenza(Matr2048(ir, ic))
                        End If
                    End If
                    If Matr2048(ir, ic) = 1 And Matr2048(ir - 1, ic) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir - 1, ic)
                        Matr2048(ir - 1, ic) = 1
                        Scambio_ok = True
                    End If
                Next
            Next

            i += 1
        End While

        ' Here i works as a changed flag: each sweep clears it and any shift sets it, so the loop
        ' stops after the first sweep with no shift.
        i = 1
        While i = 1         'Forza sciorinamento
            i = 0
            For ir As Integer = 4 To 2 Step -1
                For ic As Integer = 1 To 4
                    If Matr2048(ir, ic) = 1 And Matr2048(ir - 1, ic) > 1 Then     ' Uno scambio
                        Matr2048(ir, ic) = Matr2048(ir - 1, ic)
                        Matr2048(ir - 1, ic) = 1                            'Rende vuoto alto
                        i = 1
                        Scambio_ok = True                                   'Ok scambio
                    End If
                Next
            Next
        End While
    End Sub

    ''' <summary>
    ''' Same scheme as the Down move, mirrored toward row 1: each cell in rows 1 to 3 pulls from the
    ''' cell below it.
    ''' </summary>
    Public Sub Elabora_Matrice4x4_UP(ByRef Matr2048(,) As Integer)
        Dim i As Integer = 0           'i contatore per ciclo sciorinamento
        Scambio_ok = False
        ' As with Move_D, Punti_Mossa is cleared only when Move_U is set.
        If Move_U = True Then Punti_Mossa = 0

        While i < NumericUpDown1.Value
            For ir As Integer = 1 To 3      'Up
                For ic As Integer = 4 To 1 Step -1
                    If Matr2048(ir, ic) = 1 And Matr2048(ir + 1, ic) > 1 Then     ' Uno scambio
                        Matr2048(ir, ic) = Matr2048(ir + 1, ic)
                        Matr2048(ir + 1, ic) = 1
                        Scambio_ok = True                                   'Ok scambio
                    End If
                    If i = 0 Or i = 2 Then
                        If Matr2048(ir, ic) = Matr2048(ir + 1, ic) And Matr2048(ir, ic) > 1 Then
                            Matr2048(ir, ic) *= 2
                            Matr2048(ir + 1, ic) = 1
                            Punteggio += Matr2048(ir, ic)
                            Punti_Mossa += Matr2048(ir, ic)
                            Scambio_ok = True
                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)
                            Verifica_Ultima_Potenza(Matr2048(ir, ic))
                        End If
                    End If
                    If Matr2048(ir, ic) = 1 And Matr2048(ir + 1, ic) > 1 Then     'Scambio
                        Matr2048(ir, ic) = Matr2048(ir + 1, ic)
                        Matr2048(ir + 1, ic) = 1
                        Scambio_ok = True
                    End If
                Next
            Next
            i += 1
        End While
        i = 1
        While i = 1         'Forza sciorinamento
            i = 0
            For ir As Integer = 1 To 3
                For ic As Integer = 4 To 1 Step -1
                    If Matr2048(ir, ic) = 1 And Matr2048(ir + 1, ic) > 1 Then     ' Uno scambio
                        Matr2048(ir, ic) = Matr2048(ir + 1, ic)
                        Matr2048(ir + 1, ic) = 1
                        i = 1
                        Scambio_ok = True                                   'Ok scambio
                    End If
                Next
            Next
        End While
    End Sub

    ''' <summary>
    ''' Same scheme toward column 1. Worked row 2,1,2,1 at level 1 or 2: on pass 0 the merge check
    ''' for column 1 sees 2 and 1, then the second 2 shifts into column 2, giving 2,2,1,1, and pass
    ''' 1 never merges. At level 3 or more, pass 2 merges them into 4,1,1,1 and adds 4 to Punteggio.
    ''' </summary>
    Public Sub Elabora_Matrice4x4_Left(ByRef Matr2048(,) As Integer)
        Dim i As Integer = 0           'i contatore per ciclo sciorinamento
        Scambio_ok = False
        If Move_L = True Then Punti_Mossa = 0

        While i < NumericUpDown1.Value
            For ir As Integer = 1 To 4      'Left
                For ic As Integer = 1 To 3
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic + 1) > 1 Then     '= Scambio
                        Matr2048(ir, ic) = Matr2048(ir, ic + 1)
                        Matr2048(ir, ic + 1) = 1
                        Scambio_ok = True
                    End If
                    If i = 0 Or i = 2 Then
                        If Matr2048(ir, ic) = Matr2048(ir, ic + 1) And Matr2048(ir, ic) > 1 Then
                            Matr2048(ir, ic) *= 2
                            Matr2048(ir, ic + 1) = 1
                            Punteggio += Matr2048(ir, ic)
                            Punti_Mossa += Matr2048(ir, ic)
                            Scambio_ok = True
                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)
                            Verifica_Ultima_Potenza(Matr2048(ir, ic))
                        End If
                    End If
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic + 1) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir, ic + 1)
                        Matr2048(ir, ic + 1) = 1
                        Scambio_ok = True
                    End If
                Next
            Next
            i += 1
        End While
        i = 1
        While i = 1         'Forza sciorinamento
            i = 0
            For ir As Integer = 1 To 4
                For ic As Integer = 1 To 3
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic + 1) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir, ic + 1)
                        Matr2048(ir, ic + 1) = 1
                        i = 1
                        Scambio_ok = True                                   'Ok scambio
                    End If
                Next
            Next
        End While
    End Sub

    ''' <summary>
    ''' Same scheme toward column 4: each cell in columns 4 to 2 pulls from its left neighbour, and
    ''' merges keep the doubled value on the right.
    ''' </summary>
    Public Sub Elabora_Matrice4x4_Right(ByRef Matr2048(,) As Integer)
        Dim i As Integer = 0           'i contatore per ciclo sciorinamento
        Scambio_ok = False
        If Move_R = True Then Punti_Mossa = 0

        While i < NumericUpDown1.Value
            For ir As Integer = 1 To 4      'Right
                For ic As Integer = 4 To 2 Step -1
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic - 1) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir, ic - 1)
                        Matr2048(ir, ic - 1) = 1
                        Scambio_ok = True
                    End If
                    If i = 0 Or i = 2 Then
                        If Matr2048(ir, ic) = Matr2048(ir, ic - 1) And Matr2048(ir, ic) > 1 Then
                            Matr2048(ir, ic) *= 2
                            Matr2048(ir, ic - 1) = 1
                            Punteggio += Matr2048(ir, ic)
                            Punti_Mossa += Matr2048(ir, ic)
                            Scambio_ok = True
                            If Audio_On Then My.Computer.Audio.Play(My.Resources.VGOMyMove, AudioPlayMode.Background)
                            Verifica_Ultima_Potenza(Matr2048(ir, ic))
                        End If
                    End If
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic - 1) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir, ic - 1)
                        Matr2048(ir, ic - 1) = 1
                        Scambio_ok = True
                    End If
                Next
            Next
            i += 1
        End While
        i = 1
        While i = 1         'Forza sciorinamento
            i = 0
            For ir As Integer = 1 To 4
                For ic As Integer = 4 To 2 Step -1
                    If Matr2048(ir, ic) = 1 And Matr2048(ir, ic - 1) > 1 Then
                        Matr2048(ir, ic) = Matr2048(ir, ic - 1)
                        Matr2048(ir, ic - 1) = 1
                        i = 1
                        Scambio_ok = True                                   'Ok scambio
                    End If
                Next
            Next
        End While
    End Sub

    ''' <summary>
    ''' Sets the 16 playing cells to 1, the empty marker; row 0 and column 0 are not touched.
    ''' </summary>
    Public Sub Inizializza_Matrice2048(ByRef Matr2048(,) As Integer)
        For ir As Integer = 1 To 4
            For ic As Integer = 1 To 4
                Matr2048(ir, ic) = 1
            Next ic
        Next ir
    End Sub

    ''' <summary>
    ''' Array.Copy treats both two-dimensional arrays as flat row-major sequences and copies their
    ''' first 25 elements, which for arrays sized 0 to 4 in each dimension is every cell, row 0 and
    ''' column 0 included.
    ''' </summary>
    Public Sub Copia_Matrice2048(ByRef Matr2048(,) As Integer, ByRef CopiaMatrice(,) As Integer)
        Array.Copy(Matr2048, CopiaMatrice, 25)
    End Sub

    ''' <summary>
    ''' Ends the game when no move is possible: any empty cell, any equal horizontal pair or any
    ''' equal vertical pair keeps NumMosse True. The equality checks need no &gt; 1 test, since a
    ''' pair of empties is already counted as an empty cell. With AutoOn set, the game-over form is
    ''' never shown.
    ''' </summary>
    Public Sub verifica_Mosse(ByRef Matr2048(,) As Integer)
        Dim NumMosse As Boolean = False
        For ir As Integer = 1 To 4
            For ic As Integer = 1 To 4
                If Matr2048(ir, ic) = 1 Then
                    NumMosse = True
                End If
            Next
        Next
        For ir As Integer = 1 To 4      'Left
            For ic As Integer = 1 To 3
                If Matr2048(ir, ic) = Matr2048(ir, ic + 1) Then
                    NumMosse = True
                End If
            Next
        Next
        For ir As Integer = 1 To 3      'Up

            For ic As Integer = 4 To 1 Step -1
                If Matr2048(ir, ic) = Matr2048(ir + 1, ic) Then
                    NumMosse = True
                End If
            Next

        Next
        If NumMosse = False And AutoOn = False Then
            If Audio_On Then
                Threading.Thread.Sleep(100)
            End If
            If Audio_On Then Suono1.Play()
            Game_Over.Show()
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' At the start of a game (Stato_eventi 0) the state switches to playing and the method calls
    ''' itself once, so a new game opens with two tiles; each later call finds Stato_eventi at 1 and
    ''' adds one tile.
    ''' </summary>
    Public Sub Random_Matrice4x4_2048()
        If Stato_eventi = 0 Then
            Stato_eventi = 1
            Call Estrai()
            ' Both opening tiles come from Generatore, so they differ without the pause; it only
            ' spaces the two tiles.
            Threading.Thread.Sleep(200)
            Random_Matrice4x4_2048()
        Else
            Call Estrai()
        End If
    End Sub

    ''' <summary>
    ''' Picks random cells until it finds an empty one, so callers must leave at least one cell at
    ''' 1, because the loop ends only on an empty cell. The new tile gets the value from Rand_2_4.
    ''' </summary>
    Public Sub Estrai()
        Dim PipRow, PipCol As Integer
        Do
            PipRow = Generatore.Next(1, 5)
            PipCol = Generatore.Next(1, 5)
        Loop Until Matrice4x4(PipRow, PipCol) = 1
        Matrice4x4(PipRow, PipCol) = Rand_2_4()
        ' The cell is kept as row-col text, for example 3-2 for row 3, column 2.
        Indx_Nuovo_Val = PipRow & "-" & PipCol
        ' Only while the highest value is below 4 is the spawned tile passed to
        ' Verifica_Ultima_Potenza, so the opening tiles set the first maximum.
        If Max_Potenza_Raggiunta < 4 Then Verifica_Ultima_Potenza(Matrice4x4(PipRow, PipCol))
    End Sub

End Class
