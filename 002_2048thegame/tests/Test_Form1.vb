Imports _2048_the_game

''' <summary>
''' Each test drives the one shared Form1 through the Aiuto helpers, so it starts from Gioco() or
''' Avvio(...) to get a known state. The My.Settings values, the global counters and the Replay
''' folder are shared by all tests, so each test sets the values it checks.
''' </summary>
Public Class Test_Form1

    ''' <summary>
    ''' Coppia written as text for Partita, which turns the spaces into ";". So Riga_2_2 &amp; "|1-2
    ''' 0" becomes the 16 cells, the time, "1-2" and the score 0.
    ''' </summary>
    Const Riga_2_2 As String = "2 2 1 1 1 1 1 1 1 1 1 1 1 1 1 1"
    ''' <summary>
    ''' Celle and Scacchiera use row-major order, with index i at row i \ 4 + 1 and column i Mod 4 +
    ''' 1. The two 2s sit in row 1, columns 1 and 2. The tests treat 1 as an empty cell: a starting
    ''' board has exactly two cells other than 1.
    ''' </summary>
    Shared ReadOnly Coppia() As Integer = {2, 2, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}
    ''' <summary>
    ''' Moving left merges 1024 + 1024 into 2048, which opens Congratulazioni.
    ''' </summary>
    Shared ReadOnly Coppia_1024() As Integer = {1024, 1024, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}
    ' Verso sinistra si riempie l'ultima cella vuota e non resta alcuna mossa.
    Shared ReadOnly Quasi_Bloccata() As Integer = {1, 8, 16, 8, 16, 8, 16, 8, 8, 16, 8, 16, 16, 8, 16, 8}

    ''' <summary>
    ''' Left fills the board, and Up then tries a move that is no longer possible. Aperta returns
    ''' the open Game_Over, or Nothing when none is open.
    ''' </summary>
    Function Blocca(F As Form1) As Game_Over
        Scacchiera(F, Quasi_Bloccata)
        Tasto(F, Keys.Left)
        Tasto(F, Keys.Up)
        Return Aperta("Game_Over")
    End Function

    ''' <summary>
    ''' The array order is the level index: 0 Facile, 1 Media, 2 Difficile, 3 Molto_Difficile.
    ''' Livelli(F)(i), Tag and Livello_Diff all use this index.
    ''' </summary>
    Function Livelli(F As Form1) As ToolStripMenuItem()
        Return {F.FacileToolStrip, F.MediaToolStrip, F.DifficileToolStrip, F.MoltoDifficileToolStrip}
    End Function

    ''' <summary>
    ''' In WinForms, setting Value does not raise Scroll, so OnScroll is raised by hand with the
    ''' same position, as a drag of the thumb would.
    ''' </summary>
    Sub Scorri(F As Form1, Posizione As Integer)
        F.HScrollBar1.Value = Posizione
        Evento(F.HScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, Posizione))
    End Sub

    ''' <summary>
    ''' Clears old files so that Assert.Single on the player's replay file sees only the file
    ''' written by this test.
    ''' </summary>
    Sub Togli(Schema As String)
        For Each Vecchio In IO.Directory.GetFiles(Cartella_Replay, Schema) : IO.File.Delete(Vecchio) : Next
    End Sub

    <Fact>
    Sub Avvio_Chiede_Il_Nome_Vuoto_Giocatore_X()
        ' The lambda runs while LoginForm1 is shown modally, so the captured values are read
        ' before OK closes it, and they are checked after Avvio returns.
        Dim Modale As Boolean, Info As String = ""
        Dim F As Form1 = Avvio(Sub(l)
                                   Modale = l.Modal : Info = l.LabInfo.Text
                                   l.OK.PerformClick()
                               End Sub)
        Assert.True(Modale)
        Assert.Equal("Nessuna partita in sospensione", Info)
        Assert.StartsWith("2048 The Game v.9.6", F.Text)
        Assert.Equal({"Giocatore_X", "Diff: Media", "3"}, {F.TextBox_Nome.Text, F.Lbl_Diff.Text, F.Butt_1PassoBack.Text})
        Assert.Equal({16, 0}, {F.Panel1.Controls.Count, Tessere(F)})
        Assert.True(F.Enabled)
    End Sub

    <Fact>
    Sub Nuova_Partita_Con_Pulsante_Tasto_E_Menu()
        Dim F As Form1 = Gioco()
        ' D0 first resets to the waiting state, so each of the three commands starts from an empty
        ' board.
        For Each Avvia As Action In {Sub() F.ButtonAvvia.PerformClick(), Sub() Tasto(F, Keys.P), Sub() F.AvviaToolStripMenuItem.PerformClick()}
            Tasto(F, Keys.D0)
            Avvia()
            Assert.Equal({2, 1}, {Tessere(F), F.Stato_eventi})
            Assert.False(F.ButtonAvvia.Enabled Or F.GroupBox1.Enabled)
            ' A second start during a game must not add tiles: the count stays at 2.
            Avvia()
            Assert.Equal(2, Tessere(F))
        Next
    End Sub

    <Fact>
    Sub Mossa_Unisce_Conta_E_Salva_Il_Record()
        Dim F As Form1 = Gioco()
        ' Gioco sets the record to 1000000 to avoid a new record. Zero lets the 4 from this merge
        ' become the record.
        Impostazioni.Record = 0
        Scacchiera(F, Coppia)
        Tasto(F, Keys.Left)
        ' Worked example: 2 + 2 merge into 4 at (1,1), and one new tile appears, giving 2 tiles.
        Assert.Equal({4, 2}, {F.Matrice4x4(1, 1), Tessere(F)})
        Assert.Equal("Stato: Punteggio 4   Mosse 1", F.TSLabel_Stato.Text)
        Assert.Equal("Punteggio Record: 4", F.Label1.Text)
        Assert.Equal(Drawing.Color.Red, F.Label1.ForeColor)
        Assert.Equal({"4", F.TextBox_Nome.Text, "4"}, {CStr(Impostazioni.Record), Impostazioni.Nome, CStr(Impostazioni.Max_Valore)})
    End Sub

    <Fact>
    Sub Indietro_Finche_Ci_Sono_Crediti()
        Dim F As Form1 = Gioco()
        ' Z before any move must not use a credit, so credits stay at Media's 3.
        Tasto(F, Keys.Z)
        Assert.Equal(3, Back_Bonus)
        Scacchiera(F, Coppia)
        ' Each round makes one move and then undoes it: credits go 3 → 2 → 1 → 0. The undo
        ' restores Coppia exactly and sets score and moves back to 0.
        For Each Credito In {2, 1, 0}
            Tasto(F, Keys.Left)
            Assert.Equal(4, F.Matrice4x4(1, 1))
            F.Butt_1PassoBack.PerformClick()
            Assert.Equal(Coppia, Celle(F))
            Assert.Equal({0, 0}, {F.Punteggio, F.mosse})
            Assert.Equal(Credito.ToString, F.Butt_1PassoBack.Text)
            Tasto(F, Keys.Z) ' due di fila no
            Assert.Equal(Credito, Back_Bonus)
        Next
        ' With no credits left, Z does nothing: the 4 stays and the move count stays at 1.
        Tasto(F, Keys.Left)
        Tasto(F, Keys.Z)
        Assert.Equal({4, 1}, {F.Matrice4x4(1, 1), F.mosse})
        ' Una freccia bloccata dopo la mossa che ha fatto punti: l'indietro toglie quei punti.
        Tasto(F, Keys.D0)
        ' After the reset, choosing Media gives 3 credits again for the extra undo below.
        F.MediaToolStrip.PerformClick()
        Scacchiera(F, 2, 2, 4, 8, 8, 2, 4, 16, 2, 4, 8, 2, 4, 8, 2, 4)
        Tasto(F, Keys.Left)
        Tasto(F, Keys.Up)
        Tasto(F, Keys.Z)
        ' Score and moves back to 0 show that the undo went back before the scoring Left, not only
        ' before the blocked Up.
        Assert.Equal({0, 0}, {F.Punteggio, F.mosse})
    End Sub

    <Fact>
    Sub Azzera_Con_Tasto_Menu_E_Pulsante()
        Dim F As Form1 = Gioco()
        ' Each round starts a game, moves, undoes, moves again and resets. The reset must restore
        ' every counter and the Media credits of 3.
        For Each Azzera As Action In {Sub() Tasto(F, Keys.D0), Sub() F.AzzeraToolStripMenuItem.PerformClick(), Sub() F.ButtAzzera.PerformClick()}
            Tasto(F, Keys.P)
            Scacchiera(F, Coppia)
            Tasto(F, Keys.Left)
            Tasto(F, Keys.Z)
            Tasto(F, Keys.Left)
            Azzera()
            Assert.Equal({0, 0, 0, 0, 3}, {Tessere(F), F.Stato_eventi, F.Punteggio, F.mosse, Back_Bonus})
            Assert.True(F.ButtonAvvia.Enabled And F.GroupBox1.Enabled)
            Assert.Equal("3", F.Butt_1PassoBack.Text)
        Next
    End Sub

    <Fact>
    Sub Game_Over_Ritenta_Finche_Ci_Sono_Crediti_Poi_Nuova_Partita()
        Dim F As Form1 = Gioco()
        ' Molto difficile gives 1 undo credit, which the first Ritenta uses up.
        F.MoltoDifficileToolStrip.PerformClick()
        Dim Fine As Game_Over = Blocca(F)
        Assert.False(F.Enabled)
        Fine.Ritenta.PerformClick()
        Assert.True(F.Enabled)
        Assert.Null(Aperta("Game_Over"))
        Assert.Equal(Quasi_Bloccata, Celle(F))
        ' Ritenta undid the Left that filled the board, so Quasi_Bloccata is back and the single
        ' credit is gone.
        Assert.Equal(0, Back_Bonus)
        Blocca(F).Ritenta.PerformClick()
        ' With no credits, Ritenta gives an empty waiting board (state 0), and the credits return
        ' to the level's 1.
        Assert.Equal({0, 0, 1}, {Tessere(F), F.Stato_eventi, Back_Bonus})
        Blocca(F).Butt_Nuova_Partita.PerformClick()
        Assert.Equal({0, 0}, {Tessere(F), F.Stato_eventi})
        Assert.True(F.Enabled)
    End Sub

    <Fact>
    Sub Obiettivo_Bonus_Secondo_Il_Livello_E_Orologio_Fermo_Fino_Alla_Mossa()
        Dim F As Form1 = Nothing
        ' Worked numbers: Facile 5 + 4 = 9, Media 3 + 3 = 6, Difficile 2 + 2 = 4, Molto difficile
        ' 1 + 1 = 2.
        For Each Prova In {(0, 9), (1, 6), (2, 4), (3, 2)} ' crediti del livello + premio di 4 - livello
            F = Gioco()
            Livelli(F)(Prova.Item1).PerformClick()
            Scacchiera(F, Coppia_1024)
            Tasto(F, Keys.Left)
            Dim Cong As Congratulazioni = Aperta("Congratulazioni")
            Assert.Equal("Hai raggiunto 2048 !", Cong.LblValore.Text)
            Assert.False(F.Enabled)
            Assert.Equal(Prova.Item2.ToString, F.Butt_1PassoBack.Text)
            Cong.OK.PerformClick()
            Assert.True(F.Enabled)
        Next
        ' Win stays set after Congratulazioni closes. While it is set, the clock label does not
        ' change, and the next move clears Win and starts the clock again.
        Assert.True(Win)
        Dim Orologio As String = F.lblInfo.Text
        Attesa(1500)
        Assert.Equal(Orologio, F.lblInfo.Text)
        Tasto(F, Keys.Right)
        Assert.False(Win)
        Attesa(1500)
        Assert.StartsWith("Tempo:", F.lblInfo.Text)
    End Sub

    <Fact>
    Sub Azzera_Dopo_L_Obiettivo_Riavvia_L_Orologio()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.P)
        ' Waits so that the clock is already showing game time before the goal is reached.
        Attesa(1100)
        Scacchiera(F, Coppia_1024)
        Tasto(F, Keys.Left)
        CType(Aperta("Congratulazioni"), Congratulazioni).OK.PerformClick()
        Tasto(F, Keys.D0)
        Attesa(1500)
        ' After the reset, the idle clock must again show a parseable date instead of the time
        ' frozen at the goal.
        Assert.True(Date.TryParse(F.lblInfo.Text, Nothing), "In attesa di partita l'orologio mostra: " & F.lblInfo.Text)
    End Sub

    <Fact>
    Sub Set_Di_Immagini_Tasti_Mostra_Set_E_Rotella()
        Dim F As Form1 = Gioco()
        For n As Integer = 1 To 8
            ' The Keys values for digits are consecutive, so Keys.D0 + n is the key for digit n,
            ' from 1 to 8. Exactly one set item must be checked, with Tag n, and 16 images must be
            ' loaded.
            Tasto(F, Keys.D0 + n)
            Dim Spuntata As ToolStripItem = Assert.Single(F.SelezionaSetImmaginiToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Where(Function(v) v.Checked))
            Assert.Equal({n, n, 16}, {Impostazioni.Immagini_Set, CInt(Spuntata.Tag), F.ImageList1.Images.Count})
        Next
        Tasto(F, Keys.V)
        ' Key V must give an image to every element after index 0.
        Assert.True(F.Mat4x4Pict_2048.Skip(1).All(Function(p) p.Image IsNot Nothing))
        F.ImmaginiSet3ToolStrip.PerformClick()
        Assert.Equal(3S, F.TipoGrafica)
        ' La rotella continua dal set scelto.
        Evento(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        ' A wheel delta of 120 moves forward one set from the set chosen in the menu (3 → 4), and
        ' -120 moves back (4 → 3).
        Assert.Equal(4S, F.TipoGrafica)
        Evento(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal(3S, F.TipoGrafica)
    End Sub

    <Fact>
    Sub Set_Scelto_Al_Primo_Avvio_Non_Cancella_Il_Record()
        ' Primo avvio: nessun user.config (Mono lo tiene in <LocalApplicationData>/<ditta>/Test002_*).
        For Each Ditta In IO.Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
            For Each Cartella In IO.Directory.GetDirectories(Ditta, "Test002_*")
                IO.File.Delete(IO.Path.Combine(Cartella, "user.config"))
            Next
        Next
        ' With no user.config, Avvio starts from the default settings. Choosing set 3 must leave
        ' Record at "0", and P must still start a game with two tiles.
        Dim F As Form1 = Avvio(Sub(l) l.OK.PerformClick())
        Tasto(F, Keys.D3)
        Assert.Equal("0", CStr(Impostazioni.Record))
        Tasto(F, Keys.P)
        Assert.Equal(2, Tessere(F))
    End Sub

    <Fact>
    Sub Animazione_Stili_HJK_E_Accesa_Spenta()
        Dim F As Form1 = Gioco()
        Dim Stili() As ToolStripMenuItem = {F.Animazione1ToolStrip, F.Animazione2ToolStrip, F.Animazione3ToolStrip}
        ' J, K and H select styles 2, 3 and 1. Exactly the matching Animazione_n setting is True.
        ' H comes last to restore the style that Gioco chose.
        For Each Prova In {(Keys.J, 2), (Keys.K, 3), (Keys.H, 1)}
            Tasto(F, Prova.Item1)
            Assert.Equal(Prova.Item2, Array.FindIndex(Stili, Function(s) s.Checked) + 1)
            Assert.Equal({Prova.Item2 = 1, Prova.Item2 = 2, Prova.Item2 = 3}, {Impostazioni.Animazione_1, Impostazioni.Animazione_2, Impostazioni.Animazione_3})
        Next
        ' Gioco left animation on, so A turns it off and ButtAnimazione turns it back on, with the
        ' menu check following each time.
        Tasto(F, Keys.A)
        Assert.Equal({False, False}, {F.Animazione_On, F.AnimazioneOnoffToolStrip.Checked})
        F.ButtAnimazione.PerformClick()
        Assert.Equal({True, True}, {F.Animazione_On, F.AnimazioneOnoffToolStrip.Checked})
    End Sub

    <Fact>
    Sub Audio_Tasto_S_E_Pulsante()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.S)
        Assert.Equal({False, False}, {F.Audio_On, F.AudioOnOffToolStrip.Checked})
        F.ButtAudio.PerformClick()
        Assert.Equal({True, True}, {F.Audio_On, F.AudioOnOffToolStrip.Checked})
    End Sub

    <Fact>
    Sub Autocompletamento_Tasti_E_Clic_Che_Girano()
        Dim F As Form1 = Gioco()
        ' Raises OnMouseUp directly with the given button, as a click on ButtAutocompletamento
        ' would.
        Dim Clic = Sub(b As MouseButtons) Evento(F.ButtAutocompletamento, "OnMouseUp", New MouseEventArgs(b, 1, 5, 5, 0))
        ' Gioco set the value to 2, and eight presses show 8, not 10: the value stops at 8.
        For i As Integer = 1 To 8 : Tasto(F, Keys.Add) : Next
        Assert.Equal("8", F.ButtAutocompletamento.Text)
        ' The left click wraps from 8 to 1, and the right click wraps from 1 back to 8.
        Clic(MouseButtons.Left)
        Assert.Equal(1D, F.NumericUpDown1.Value)
        Clic(MouseButtons.Right)
        Assert.Equal(8D, F.NumericUpDown1.Value)
        ' Eight presses from 8 stop at 1, not 0.
        For i As Integer = 1 To 8 : Tasto(F, Keys.Subtract) : Next
        Assert.Equal("1", F.ButtAutocompletamento.Text)
    End Sub

    <Fact>
    Sub Difficolta_Da_Menu_E_Pulsanti_Solo_Prima_Della_Partita()
        Dim F As Form1 = Gioco()
        Dim Radio() As RadioButton = {F.RadioBF, F.RadioBM, F.RadioBD, F.RadioBMoreD}
        Dim Nomi() As String = {"Facile", "Media", "Difficile", "Molto_Difficile"}
        Dim Scelte As Integer()() = {New Integer() {2, 2, 2, 2, 4}, New Integer() {2, 2, 2, 4}, New Integer() {2, 2, 4}, New Integer() {2, 4}}
        ' Declaring the variable as Object lets late binding call PerformClick and Tag on both
        ' ToolStripMenuItem and RadioButton. The radio buttons run in reverse order, so the last
        ' one clicked is Facile.
        For Each Scelta As Object In Livelli(F).Cast(Of Object).Concat(Radio.Reverse)
            Scelta.PerformClick()
            ' Tag holds the level index. Credits are {5, 3, 2, 1} by level, and in opz_Scelta the
            ' share of 4s rises from 1 in 5 to 1 in 2.
            Dim L As Integer = Scelta.Tag
            Assert.Equal({L, {5, 3, 2, 1}(L), L, L}, {Livello_Diff, Back_Bonus, Array.FindIndex(Livelli(F), Function(v) v.Checked), Array.FindIndex(Radio, Function(r) r.Checked)})
            Assert.Equal({Back_Bonus.ToString, "Diff: " & Nomi(L)}, {F.Butt_1PassoBack.Text, F.Lbl_Diff.Text})
            Assert.Equal(Scelte(L), opz_Scelta)
        Next
        ' Once a game is running, the level controls are ignored: Molto difficile leaves the
        ' Facile values (index 0, 5 credits) from the last radio click.
        Tasto(F, Keys.P)
        Assert.False(F.GroupBox1.Enabled)
        F.MoltoDifficileToolStrip.PerformClick()
        Assert.Equal({0, 5}, {Livello_Diff, Back_Bonus})
    End Sub

    <Fact>
    Sub Registra_La_Partita_Nel_File_Del_Giocatore()
        Dim F As Form1 = Gioco()
        Togli("*.txt")
        ' Each command toggles recording: True, False, True. ButtRegistra shows the state as
        ' "True" or "False", so CBool can read its text.
        For Each Prova In {(Sub() Tasto(F, Keys.R), True), (Sub() F.ButtRegistra.PerformClick(), False), (Sub() F.RegistraPartitaOnOffToolStrip.PerformClick(), True)}
            Prova.Item1()
            Assert.Equal({Prova.Item2, Prova.Item2, Prova.Item2}, {F.Registra_Partita, F.RegistraPartitaOnOffToolStrip.Checked, CBool(F.ButtRegistra.Text)})
        Next
        Tasto(F, Keys.P)
        Scacchiera(F, Coppia)
        Tasto(F, Keys.Left)
        ' The recording file is named after Giocatore followed by "_", in Cartella_Replay.
        Dim Registro As String = Assert.Single(IO.Directory.GetFiles(Cartella_Replay, Giocatore & "_*.txt"))
        Dim Righe As String()() = IO.File.ReadAllLines(Registro).Select(Function(r) r.Split(";"c)).ToArray
        Assert.Equal(2, Righe.Length)
        Assert.Equal(2, Righe(0).Take(16).Count(Function(v) v <> "1"))
        ' A line holds the 16 cells, then the time at index 16 (skipped here), then
        ' Indx_Nuovo_Val, then the score: 4 after the merge.
        Assert.Equal(Celle(F).Select(Function(v) v.ToString).Concat({F.Indx_Nuovo_Val, "4"}), Righe(1).Take(16).Concat(Righe(1).Skip(17)))
        ' With recording off, the Right move must not add a third line.
        Tasto(F, Keys.R)
        Tasto(F, Keys.Right)
        Assert.Equal(2, IO.File.ReadAllLines(Registro).Length)
    End Sub

    <Fact>
    Sub Rivedi_Barra_Frecce_E_Da_Facile_Gioca_Dal_Passo_Mostrato()
        Dim F As Form1 = Gioco()
        F.FacileToolStrip.PerformClick()
        ' Step 0 has a 2 at index 11, which is row 3, column 4. Step 3 has row 1 as 4, 2 with
        ' score 4. The replay has 4 steps, so the bar runs from 0 to 3.
        ScegliFile(Partita("Prova_Rivedi.txt", "2 1 1 1 1 1 1 1 1 1 1 2 1 1 1 1|3-4 0", Riga_2_2 & "|1-2 0",
                           "4 1 1 1 1 1 1 1 1 1 1 1 1 1 2 1|4-3 4", "4 2 1 1 1 1 1 1 1 1 1 1 1 1 2 1|1-2 4"))
        F.ButtRivedi.PerformClick()
        ' Rivedi sets state 5, changes the button to "gioca" and hides the arrow buttons.
        Assert.Equal({"5", "gioca", "3", "False"}, {F.Stato_eventi.ToString, F.ButtRivedi.Text, F.HScrollBar1.Maximum.ToString, F.But_UP.Visible.ToString})
        Assert.Equal(2, F.Matrice4x4(3, 4))
        ' Jumping to the last step shows its 2 at (1,2) and its score of 4.
        Scorri(F, 3)
        Assert.Equal({2, 4}, {F.Matrice4x4(1, 2), F.Punteggio})
        ' Left goes back one step, to step 2, where (1,2) is empty. The bar follows and shows 2.
        Tasto(F, Keys.Left)
        Assert.Equal({1, 2}, {F.Matrice4x4(1, 2), F.HScrollBar1.Value})
        Tasto(F, Keys.Up)
        Tasto(F, Keys.Right)
        Tasto(F, Keys.Right)
        Assert.Equal(3, F.HScrollBar1.Value)
        Tasto(F, Keys.Left)
        ' "gioca" resumes play from the step shown, step 2, with state 1 and the arrows visible.
        F.ButtRivedi.PerformClick()
        Assert.Equal({"1", "rivedi", "True"}, {F.Stato_eventi.ToString, F.ButtRivedi.Text, F.But_UP.Visible.ToString})
        Tasto(F, Keys.Right)
        ' From step 2, Right pushes the 4 in row 1 to column 4 and the 2 in row 4, column 3, to
        ' column 4.
        Assert.Equal({4, 2}, {F.Matrice4x4(1, 4), F.Matrice4x4(4, 4)})
    End Sub

    <Fact>
    Sub Rivedi_Barra_Dopo_Le_Frecce()
        Dim F As Form1 = Gioco()
        ScegliFile(Partita("Prova_Barra.txt", "2 1 1 1 1 1 1 1 1 1 1 1 1 1 1 1|1-1 0", Riga_2_2 & "|1-2 0", "4 1 1 1 1 1 1 1 1 1 1 1 1 1 1 2|4-4 4"))
        F.ButtRivedi.PerformClick()
        ' Bar and arrows share one position: the bar goes to 2, Left goes back to 1, and the bar
        ' must show step 2 again.
        Scorri(F, 2)
        Assert.Equal(4, F.Matrice4x4(1, 1))
        Tasto(F, Keys.Left)
        Assert.Equal(2, F.Matrice4x4(1, 2))
        Scorri(F, 2)
        Assert.True(F.Matrice4x4(1, 1) = 4, "Barra di nuovo al passo 2, scacchiera: " & String.Join(" ", Celle(F)))
    End Sub

    <Fact>
    Sub Partita_Registrata_Si_Rivede_Passo_Per_Passo()
        Dim F As Form1 = Gioco()
        Togli("*.txt")
        Tasto(F, Keys.R)
        Tasto(F, Keys.P)
        ' Moves that change nothing do not raise mosse. Only moves that count add a board, so
        ' Passi matches the lines of the recording.
        Dim Passi As New List(Of Integer()) From {Celle(F)}
        For Each k In {Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Left}
            Tasto(F, k)
            If F.mosse = Passi.Count Then Passi.Add(Celle(F))
        Next
        Dim Punti As Integer = F.Punteggio
        Tasto(F, Keys.D0)
        ScegliFile(Assert.Single(IO.Directory.GetFiles(Cartella_Replay, Giocatore & "_*.txt")))
        F.ButtRivedi.PerformClick()
        ' N boards give a bar from 0 to N - 1.
        Assert.Equal(Passi.Count - 1, F.HScrollBar1.Maximum)
        For i As Integer = 0 To Passi.Count - 1
            If i > 0 Then Tasto(F, Keys.Right)
            Assert.Equal(Passi(i), Celle(F))
        Next
        Assert.Equal(Punti, F.Punteggio)
    End Sub

    <Fact>
    Sub Rivedi_File_Errato_Mostra_Errore_E_Azzera()
        Dim F As Form1 = Gioco()
        Dim Testi As New List(Of String)
        ' Keeps every text the button shows, so the short-lived "errore" is caught even though the
        ' text goes back to "rivedi".
        Dim Annota As EventHandler = Sub() Testi.Add(F.ButtRivedi.Text)
        AddHandler F.ButtRivedi.TextChanged, Annota
        ScegliFile(Partita("Prova_Errata.txt", "non è una partita"))
        F.ButtRivedi.PerformClick()
        RemoveHandler F.ButtRivedi.TextChanged, Annota
        Assert.Contains("errore", Testi)
        Assert.Equal({"rivedi", "0", "False"}, {F.ButtRivedi.Text, F.Stato_eventi.ToString, F.HScrollBar1.Visible.ToString})
        Assert.StartsWith("2048 The Game v.", F.Text)
        Assert.True(F.ButtonAvvia.Enabled)
    End Sub

    <Fact>
    Sub Pausa_Solo_In_Gioco_E_Fuori_Dal_Tempo()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.B)
        Assert.Null(Aperta("FormBreak"))
        Tasto(F, Keys.P)
        ' Three pauses of at least 900 ms each add up to at least 2.7 s of BreakTime.
        For Each Pausa As Action In {Sub() Tasto(F, Keys.B), Sub() F.PausaToolStrip.PerformClick(), Sub() F.Btn_Pausa.PerformClick()}
            Pausa()
            Dim P As FormBreak = Aperta("FormBreak")
            Assert.False(F.Enabled)
            Attesa(900)
            P.ButtRiprendi.PerformClick()
            Assert.True(F.Enabled)
        Next
        ' BreakTime is a fraction of a day, and 86400 converts it to seconds.
        Dim Pause As Double = BreakTime * 86400
        Assert.InRange(Pause, 2.6, 4)
        Attesa(1100)
        Assert.StartsWith("Tempo:", F.lblInfo.Text)
        ' Tempo di gioco = tempo dalla partenza (all'ultimo scatto di Timer1) meno le pause.
        Assert.InRange((Now - F.Partenza - F.Tempo.TimeOfDay).TotalSeconds, Pause, Pause + 1.2)
        Tasto(F, Keys.D0)
        Assert.Equal(0, BreakTime)
    End Sub

    <Fact>
    Sub Hall_Of_Fame_Migliori_Per_Primi()
        Dim F As Form1 = Gioco()
        Togli("*.txt")
        ' The suffix is built from Now, with spaces turned into "_" and ":" and "/" removed. The
        ' player name is the part before it, "_" included.
        Dim Inizio As String = "_" & Now.ToString.Replace(" ", "_").Replace(":", "").Replace("/", "") & ".txt"
        Dim Passo = Function(Punti As Integer) Riga_2_2 & "|1-1 " & Punti
        Partita("Anna" & Inizio, Passo(0), Passo(8))
        Partita("Carlo_Rossi" & Inizio, Passo(0), Passo(4), Passo(64))
        Partita("Bruno" & Inizio, Passo(0), Passo(16))
        For Each Apri As Action In {Sub() Tasto(F, Keys.F10), Sub() F.HallOfFameToolStrip.PerformClick(), Sub() F.ButtHallOfFame.PerformClick()}
            Apri()
            Assert.False(F.Enabled)
            Dim H As Holl_Of_Fame = Aperta("Holl_Of_Fame")
            ' Rows are sorted by score from highest to lowest. The columns read are name, score
            ' and step count, that is, lines minus the first: Carlo_Rossi has 2 steps, the others
            ' 1.
            Assert.Equal({"Carlo_Rossi 64 2", "Bruno 16 1", "Anna 8 1"},
                         H.ListaPartite.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(0).Text & " " & r.SubItems(2).Text & " " & r.SubItems(3).Text))
            H.ButtChiudi.PerformClick()
            Assert.True(F.Enabled)
        Next
    End Sub

    <Fact>
    Sub Resetta_Record_Solo_Fuori_Partita()
        Dim F As Form1 = Gioco()
        Impostazioni.Record = 5
        Tasto(F, Keys.P)
        ' During a game, resetting the record is ignored and 5 stays.
        F.ResettaRecordToolStrip.PerformClick()
        Assert.Equal("5", CStr(Impostazioni.Record))
        Tasto(F, Keys.D0)
        ' Outside a game, record, moves, name and top value all go back to the values asserted,
        ' and the labels are updated too.
        F.ResettaRecordToolStrip.PerformClick()
        Assert.Equal({"2000", "100", "Pippo", "128"}, {CStr(Impostazioni.Record), CStr(Impostazioni.Mosse_Rec), Impostazioni.Nome, CStr(Impostazioni.Max_Valore)})
        Assert.Equal({"Punteggio Record: 2000", "Record di: Pippo"}, {F.Label1.Text, F.Label3.Text})
    End Sub

    <Fact>
    Sub Crediti_Con_F12()
        Dim F As Form1 = Gioco()
        ' F12 opens Credits and disables Form1. F12 inside Credits closes it and enables Form1
        ' again.
        Tasto(F, Keys.F12)
        Assert.False(F.Enabled)
        Dim Crediti As Credits = Aperta("Credits")
        Assert.Equal("Informazioni su 2048 The Game", Crediti.Text)
        Evento(Crediti, "OnKeyDown", New KeyEventArgs(Keys.F12))
        Assert.True(F.Enabled)
    End Sub

    <Fact>
    Sub Nome_Del_Giocatore_Dal_Dialogo()
        Dim F As Form1 = Gioco()
        ' OK with a name sets it, OK with an empty name gives Giocatore_X, and Cancel keeps the
        ' current name. The dialog opens with the current name already filled in.
        For Each Prova In {("Mario", True, "Mario"), ("", True, "Giocatore_X"), ("Luigi", False, "Giocatore_X")}
            Dim Attuale As String = F.TextBox_Nome.Text
            Evento(F.TextBox_Nome, "OnClick", EventArgs.Empty)
            Assert.False(F.Enabled)
            Dim Login As LoginForm1 = Aperta("LoginForm1")
            Assert.Equal(Attuale, Login.UsernameTextBox.Text)
            Login.UsernameTextBox.Text = Prova.Item1
            If Prova.Item2 Then Login.OK.PerformClick() Else Login.Cancel.PerformClick()
            Assert.Equal(Prova.Item3, F.TextBox_Nome.Text)
            Assert.True(F.Enabled)
        Next
    End Sub

    <Fact>
    Sub Orologio_Data_Poi_Tempo_Di_Gioco()
        Dim F As Form1 = Gioco()
        ' Before a game the clock shows a date. After P it shows "Tempo:".
        Attesa(1100)
        Assert.True(Date.TryParse(F.lblInfo.Text, Nothing))
        Tasto(F, Keys.P)
        Attesa(1100)
        Assert.StartsWith("Tempo:", F.lblInfo.Text)
    End Sub

    <Fact>
    Sub Esc_Chiede_Se_Uscire_Annulla_Torna_Al_Gioco()
        Dim F As Form1 = Gioco()
        ' Escape asks for confirmation with Messaggio, and Annulla closes it and enables Form1
        ' again.
        Tasto(F, Keys.Escape)
        Dim M As Messaggio = Aperta("Messaggio")
        Assert.False(F.Enabled)
        M.ButtAnnulla.PerformClick()
        Assert.Null(Aperta("Messaggio"))
        Assert.True(F.Enabled)
    End Sub
    ''' <summary>
    ''' The folder of the game assembly, taken from its CodeBase URI. It is not the stubs folder
    ''' that Avvio switches to.
    ''' </summary>
    Shared ReadOnly Cartella_Programma As String = IO.Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath)

    <Fact>
    Sub Guida_Nella_Cartella_Del_Programma()
        Dim Guida As String = IO.Path.Combine(Cartella_Programma, "Risorse", "Guida", "2048 The Game 9.6.chm")
        ' A compiled HTML Help file begins with the ASCII signature "ITSF".
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(Guida), 0, 4))
    End Sub

    ' Comando di xdotool (tasti e finestre del programma in prova); restituisce quello che stampa.
    Function Xdotool(Argomenti As String) As String
        ' The timeout command ends xdotool after 20 s if it hangs. Standard output is read to the
        ' end before waiting, so that a full pipe cannot block the exit.
        Using Comando As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & Argomenti) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim Uscita As String = Comando.StandardOutput.ReadToEnd
            Assert.True(Comando.WaitForExit(30000))
            Return Uscita
        End Using
    End Function

    ' Attiva la finestra Titolo, come un clic del giocatore, poi preme i tasti.
    Sub Tasti(Titolo As String, ParamArray Comandi() As String)
        ' search --sync waits until a visible window matches. Each window id is printed on its own
        ' line, and the first one is used.
        Dim Finestra As String = Xdotool("search --sync --onlyvisible --name """ & Titolo & """").Split(ChrW(10)).First
        Xdotool("windowactivate --sync " & Finestra)
        Threading.Thread.Sleep(1000)
        For Each Comando In Comandi : Xdotool(Comando) : Next
    End Sub

    <Fact>
    Sub Sospendi_Uscendo_E_Riprendi_Da_LoginForm1()
        ' Sospendi chiude il programma (End): lo si gioca in un processo a parte, con i tasti.
        Dim Sospesa As String = IO.Path.Combine(Cartella_Programma, "Risorse", "Replay", "Sosp.sos")
        Dim Ripresa As String = IO.Path.Combine(Cartella_Replay, "Sosp.sos")
        ' Deleting any earlier save first means the file read below can only come from this run.
        If IO.File.Exists(Sospesa) Then IO.File.Delete(Sospesa)
        Gioco()
        Forme.Form1 = Nothing ' i tasti vanno alla finestra del programma in prova, che ha lo stesso titolo
        Application.DoEvents()
        ' Runs the real program under mono, because Sospendi ends the whole process.
        Dim Programma As Process = Process.Start(New ProcessStartInfo("mono", """" & Cartella_Programma & "/2048thegame.exe""") With {.UseShellExecute = False})
        Try
            Tasti("Nome Giocatore", "type Lucia", "key Return")
            ' The keys are: 3 (image set), p (start), Left, z (undo), Left, Up, Right, Down, then
            ' Escape, which opens the exit question.
            Tasti("2048 The Game v", "key --delay 300 3 p Left z Left Up Right Down Escape")
            Tasti("^2048\+ $", "key alt+s")
            Assert.True(Programma.WaitForExit(20000))
        Finally
            If Not Programma.HasExited Then Programma.Kill()
        End Try
        ' After DeCripta the line has 29 ";" fields: 0 is the date, 1 to 16 are the cells, 18 is
        ' the score, 19 is the moves, and 27 is read as days.
        Dim Campi() As String = DeCripta(IO.File.ReadAllLines(Sospesa).Single).Split(";"c)
        Assert.Equal(29, Campi.Length)
        ' The copy in Cartella_Replay is what the in-process Avvio offers to resume.
        IO.File.Copy(Sospesa, Ripresa, True)
        Try
            Dim Offerta As String = ""
            Dim F As Form1 = Avvio(Sub(l)
                                       Offerta = l.LabInfo.Text
                                       l.ButtRiprendi.PerformClick()
                                   End Sub)
            Assert.Equal("Puoi riprendere la partita del: " & Campi(0) & Environment.NewLine & "Giocatore: Lucia", Offerta)
            Assert.Equal(Campi.Skip(1).Take(16), Celle(F).Select(Function(v) v.ToString))
            ' One undo of Media's 3 was used, so 2 credits are left. Key 3 chose image set 3.
            Assert.Equal({"Lucia", Campi(18), Campi(19), "2", "2", "Diff: Media"}, {F.TextBox_Nome.Text, F.Punteggio.ToString, F.mosse.ToString, F.Butt_1PassoBack.Text, Back_Bonus.ToString, F.Lbl_Diff.Text})
            Assert.Equal({3, 1}, {F.TipoGrafica, F.Stato_eventi})
            ' The resumed Partenza must leave an elapsed time 0 to 60 s above the saved field 27.
            Assert.InRange((Now - F.Partenza).TotalDays - CDbl(Campi(27)), 0, 60 / 86400)
        Finally
            ' Removing the copy keeps later starts showing no suspended game, as
            ' Avvio_Chiede_Il_Nome_Vuoto_Giocatore_X expects.
            IO.File.Delete(Ripresa)
        End Try
    End Sub
End Class
