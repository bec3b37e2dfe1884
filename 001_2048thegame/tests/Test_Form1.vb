Imports _2048_the_game

''' <summary>
''' Every test starts with Gioco, which reuses the one default Form1, closes other windows and
''' presses 0 to reset it. State outside that reset, such as the speed level and saved settings,
''' carries over from one test to the next.
''' </summary>
Public Class Test_Form1

    ReadOnly Impostazioni As Global._2048_the_game.My.MySettings = Global._2048_the_game.My.MySettings.Default
    ReadOnly Finestre As Global._2048_the_game.My.MyProject.MyForms = Global._2048_the_game.My.MyProject.Forms

    ''' <summary>
    ''' A checkerboard of 2s and 4s has no empty cell and no equal horizontal or vertical
    ''' neighbours, so verifica_Mosse finds no move.
    ''' </summary>
    Shared ReadOnly Scacchiera_Bloccata() As Integer = {2, 4, 2, 4, 4, 2, 4, 2, 2, 4, 2, 4, 4, 2, 4, 2}

    <Fact>
    Sub Avvio_Finestra_Con_Scacchiera_Vuota()
        Dim F As Form1 = Gioco()
        Assert.Equal("2048 the Game v.9.4.4 ", F.Text)
        Assert.Equal(16, F.Panel1.Controls.Count)
        Assert.Equal(0, Tessere(F))
    End Sub

    <Fact>
    Sub Nuova_Partita_Due_Tessere()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.A)
        Assert.Equal(2, Tessere(F))
        Assert.Equal(1, F.Stato_eventi)
        Assert.False(F.ButtonAvvia.Enabled)
    End Sub

    <Fact>
    Sub Orologio_Data_Poi_Tempo_Di_Gioco()
        Dim F As Form1 = Gioco()
        Dim Fine As Date = Now.AddSeconds(1.5)
        ' The loop pumps messages with DoEvents so the form's timers can tick; a Sleep would block
        ' them and the label would not change.
        Do Until Now > Fine : Application.DoEvents() : Loop
        Assert.True(Date.TryParse(F.lblInfo.Text, Nothing))
        F.AvviaToolStripMenuItem.PerformClick()
        Fine = Now.AddSeconds(1.5)
        Do Until Now > Fine : Application.DoEvents() : Loop
        Assert.StartsWith("Tempo:", F.lblInfo.Text)
    End Sub

    <Fact>
    Sub Mossa_Unisce_Conta_E_Salva_Il_Record()
        Dim F As Form1 = Gioco()
        Impostazioni.Record = 0
        Scacchiera(F, 2, 2, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        ' Row 1 reads 2, 2, then empties. Left merges the pair into a 4 at (1,1) for 4 points, and
        ' one new tile appears, hence two tiles.
        Tasto(F, Keys.Left)
        Assert.Equal(4, F.Matrice4x4(1, 1))
        Assert.Equal(2, Tessere(F))
        Assert.Equal(4, F.Punteggio)
        Assert.Equal(1, F.mosse)
        Assert.Equal(4, Impostazioni.Record)
        Assert.Equal("Punteggio Record: 4", F.Label1.Text)
    End Sub

    <Fact>
    Sub Indietro_Una_Sola_Mossa()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.Z)
        Assert.Equal(0, Tessere(F))
        Scacchiera(F, 2, 2, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        F.But_L.PerformClick()
        F.Butt_1PassoBack.PerformClick()
        Assert.Equal(2, F.Matrice4x4(1, 2))
        Assert.Equal(2, Tessere(F))
        Assert.Equal(0, F.Punteggio)
        Assert.Equal(0, F.mosse)
        Tasto(F, Keys.Z)
        Assert.Equal(0, F.mosse)
        ' Una freccia bloccata dopo la mossa che ha fatto punti: l'indietro toglie quei punti, e
        ' poi il tasto di avvio non ricomincia la partita.
        Scacchiera(F, 2, 2, 4, 8, 8, 2, 4, 16, 2, 4, 8, 2, 4, 8, 2, 4)
        ' At speed 2, merges happen only on pass 0, so row 1 (2,2,4,8) becomes 4,4,8 for 4 points,
        ' and the new tile fills the only empty cell with a 2 or 4. No column then has an empty
        ' cell or equal neighbours, so Up changes nothing.
        Tasto(F, Keys.Left)
        Tasto(F, Keys.Up)
        Tasto(F, Keys.Z)
        Assert.Equal(0, F.Punteggio)
        Tasto(F, Keys.A)
        Assert.Equal(16, Tessere(F))
        Assert.Equal(0, F.Punteggio)
    End Sub

    <Fact>
    Sub Azzera_Svuota_La_Scacchiera()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.A)
        Tasto(F, Keys.D0)
        Assert.Equal(0, Tessere(F))
        Assert.Equal(0, F.Stato_eventi)
        Assert.True(F.ButtonAvvia.Enabled)
    End Sub

    <Fact>
    Sub Game_Over_Ritenta_E_Nuova_Partita()
        Dim F As Form1 = Gioco()
        ' Both bounds run 0 to 4, so the array holds the 25 elements that Copia_Matrice2048
        ' copies.
        Dim Prima(4, 4) As Integer
        F.Inizializza_Matrice2048(Prima)
        Prima(1, 1) = 8
        Scacchiera(F, Scacchiera_Bloccata)
        ' The undo board holds a single 8, so the one-step back done by Ritenta visibly replaces
        ' the blocked board.
        F.Copia_Matrice2048(Prima, F.Matrice_Back1)
        Tasto(F, Keys.Left)
        Finestre.Game_Over.Ritenta.PerformClick()
        Assert.Equal(8, F.Matrice4x4(1, 1))
        Assert.Equal(1, Tessere(F))
        Scacchiera(F, Scacchiera_Bloccata)
        Tasto(F, Keys.Up)
        Finestre.Game_Over.Butt_Nuova_Partita.PerformClick()
        Assert.Equal(0, Tessere(F))
        Assert.Null(Aperta("Game_Over"))
    End Sub

    <Fact>
    Sub Niente_Game_Over_Se_Resta_Una_Unione()
        Dim F As Form1 = Gioco()
        Dim Quasi() As Integer = Scacchiera_Bloccata.ToArray
        ' Row 4 becomes 4,2,8,8. No column gains equal neighbours, so Up changes nothing, but the
        ' 8,8 pair along the row keeps verifica_Mosse from ending the game.
        Quasi(14) = 8 : Quasi(15) = 8
        Scacchiera(F, Quasi)
        Tasto(F, Keys.Up)
        Assert.Null(Aperta("Game_Over"))
        Assert.Equal(8, F.Matrice4x4(4, 3))
    End Sub

    <Fact>
    Sub Obiettivo_2048_Congratulazioni_Una_Volta()
        Dim F As Form1 = Gioco()
        ' Left merges 1024 and 1024 into 2048, the first goal.
        Scacchiera(F, 1024, 1024, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        Tasto(F, Keys.Left)
        Dim Cong As Congratulazioni = Aperta("Congratulazioni")
        Assert.Contains("2048", Cong.LblValore.Text)
        Cong.OK.PerformClick()
        Assert.Null(Aperta("Congratulazioni"))
        ' The same merge shows nothing the second time: 2048 is not above the highest tile already
        ' reached, and its goal entry was set to 0.
        Scacchiera(F, 1024, 1024, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        Tasto(F, Keys.Left)
        Assert.Null(Aperta("Congratulazioni"))
    End Sub

    <Fact>
    Sub Set_Di_Immagini_Tasti_Rotella_E_Mostra_Set()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.D5)
        Assert.Equal(5S, Impostazioni.Immagini_Set)
        Assert.True(F.ImmaginiSet5ToolStrip.Checked)
        Assert.Equal(13, F.ImageList1.Images.Count)
        Tasto(F, Keys.V)
        Assert.NotNull(F.Mat4x4Pict_2048(13).Image)
        Assert.Null(F.Mat4x4Pict_2048(14).Image)
        ' With the count at 8, one wheel notch up makes it 9, and 9 Mod 8 + 1 selects set 2.
        F.countSetImm = 8
        Evento(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        Assert.Equal(2S, F.TipoGrafica)
    End Sub

    <Fact>
    Sub Animazione_Stile_E_Spenta()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.J)
        Assert.True(F.Animazione2ToolStrip.Checked)
        Assert.False(F.Animazione1ToolStrip.Checked)
        Assert.True(Impostazioni.Animazione_2)
        ' The first toggle turns animation off and the second turns it back on.
        F.AnimazioneOnoffToolStrip.PerformClick()
        Assert.False(F.Animazione_On)
        F.AnimazioneOnoffToolStrip.PerformClick()
        ' H only selects style 1 and does not toggle, so animation stays on.
        Tasto(F, Keys.H)
        Assert.True(F.Animazione_On)
    End Sub

    <Fact>
    Sub Audio_Acceso_E_Spento()
        Dim F As Form1 = Gioco()
        F.AudioOnOffToolStrip.PerformClick()
        Assert.True(F.Audio_On)
        F.AudioOnOffToolStrip.PerformClick()
        Assert.False(F.Audio_On)
    End Sub

    <Fact>
    Sub Autocompletamento_Da_1_A_8()
        Dim F As Form1 = Gioco()
        ' Nine presses from any start reach the limit, because Add and Subtract stop at 8 and 1.
        For i As Integer = 1 To 9 : Tasto(F, Keys.Add) : Next
        Assert.Equal(8D, F.NumericUpDown1.Value)
        For i As Integer = 1 To 9 : Tasto(F, Keys.Subtract) : Next
        Assert.Equal(1D, F.NumericUpDown1.Value)
        ' Gioco's reset does not touch the level, so it goes back to 2, the value other tests'
        ' traces rely on.
        F.NumericUpDown1.Value = 2
    End Sub

    <Theory>
    <InlineData(2, 4, 4)>
    <InlineData(3, 8, 12)>
    Sub Unioni_Secondo_Il_Livello(Livello As Integer, Prima As Integer, Punti As Integer)
        ' Riga 2,2,4 verso sinistra: al livello 2 si unisce solo la coppia, dal livello 3 anche il 4 nuovo.
        Dim F As Form1 = Gioco()
        F.NumericUpDown1.Value = Livello
        Scacchiera(F, 2, 2, 4, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        ' On the row 2,2,4, pass 0 merges the pair into 4 at (1,1) and shifts the old 4 beside it,
        ' giving 4,4 and 4 points. At level 3, pass 2 merges those into 8, adding 8 for 12. A
        ' direct call places no new tile.
        F.Elabora_Matrice4x4_Left(F.Matrice4x4)
        ' The level is restored before the asserts, because a failing assert would skip every line
        ' after it.
        F.NumericUpDown1.Value = 2
        Assert.Equal(Prima, F.Matrice4x4(1, 1))
        Assert.Equal(Punti, F.Punteggio)
    End Sub

    <Theory>
    <InlineData(Keys.Up, 1, 5, 1, 2)>
    <InlineData(Keys.Down, 10, 14, 4, 3)>
    <InlineData(Keys.Right, 6, 7, 2, 4)>
    Sub Ogni_Direzione_Unisce_Verso_Il_Bordo(Direzione As Keys, Cella1 As Integer, Cella2 As Integer, Riga As Integer, Colonna As Integer)
        Dim F As Form1 = Gioco()
        Dim Valori() As Integer = Enumerable.Repeat(1, 16).ToArray
        ' Index i maps to row i \ 4 + 1 and column i Mod 4 + 1. For Up, cells 1 and 5 are (1,2)
        ' and (2,2); for Down, 10 and 14 are (3,3) and (4,3); for Right, 6 and 7 are (2,3) and
        ' (2,4).
        Valori(Cella1) = 2 : Valori(Cella2) = 2
        Scacchiera(F, Valori)
        Tasto(F, Direzione)
        Assert.Equal(4, F.Matrice4x4(Riga, Colonna))
        Assert.Equal(4, F.Punteggio)
    End Sub

    <Fact>
    Sub Registro_Delle_Mosse_Nel_File_Del_Giocatore()
        Dim F As Form1 = Gioco()
        F.TextBox_Nome.Text = "Prova_Registro"
        Dim Registro As String = IO.Path.Combine(Application.StartupPath, "Prova_Registro.txt")
        IO.File.Delete(Registro)
        Tasto(F, Keys.A)
        ' As in Partita_Salvata, each line holds 16 cells, a timestamp, the new tile's
        ' row-dash-column position and the score, 19 fields in all.
        Dim Riga() As String = IO.File.ReadAllLines(Registro).Last.Split(";"c)
        Assert.Equal(19, Riga.Length)
        Assert.Equal(F.Indx_Nuovo_Val, Riga(17))
        Assert.Equal(2, Riga.Take(16).Count(Function(v) v <> "1"))
    End Sub

    Function Partita_Salvata() As String
        Dim Percorso As String = IO.Path.Combine(IO.Path.GetTempPath, "Partita_Rivedi.txt")
        ' The first board has a 2 at (3,4). The second has no position or score fields. The third
        ' has a 4 at (1,1) with score 4.
        IO.File.WriteAllLines(Percorso, {
            "2;1;1;1;1;1;1;1;1;1;1;2;1;1;1;1;15/12/2026 10:00:00;3-4;0",
            "2;2;1;1;1;1;1;1;1;1;1;1;1;1;1;1;15/12/2026 10:00:01",
            "4;1;1;1;1;1;1;1;1;1;1;1;1;1;2;1;15/12/2026 10:00:02;4-3;4"})
        Return Percorso
    End Function

    Sub Scorri(F As Form1, Posizione As Integer)
        ' Setting Value does not raise Scroll, so OnScroll is invoked through Evento, as a user
        ' drag would do.
        F.HScrollBar1.Value = Posizione
        Evento(F.HScrollBar1, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, Posizione))
    End Sub

    <Fact>
    Sub Rivedi_Il_Registro_E_Riprendi_Il_Gioco()
        Dim F As Form1 = Gioco()
        ' The file dialog blocks inside the click, so the timer that answers it must be armed
        ' first.
        ScegliFile(Partita_Salvata())
        F.ButtRivedi.PerformClick()
        Assert.Equal("Riprendi gioco", F.ButtRivedi.Text)
        Assert.Equal(2, F.HScrollBar1.Maximum)
        Assert.Equal(2, F.Matrice4x4(3, 4))
        Scorri(F, 2)
        Assert.Equal(4, F.Matrice4x4(1, 1))
        Assert.Equal(4, F.Punteggio)
        F.ButtRivedi.PerformClick()
        Assert.Equal("Rivedi", F.ButtRivedi.Text)
        Assert.Equal(1, F.Stato_eventi)
    End Sub

    <Fact>
    Sub Rivedi_Riga_Senza_Punteggio_Tiene_Il_Precedente()
        Dim F As Form1 = Gioco()
        ScegliFile(Partita_Salvata())
        F.ButtRivedi.PerformClick()
        Scorri(F, 0)
        Scorri(F, 2)
        Scorri(F, 1)
        Assert.Equal(2, F.Matrice4x4(1, 2))
        Assert.Equal(4, F.Punteggio)
        F.ButtRivedi.PerformClick()
    End Sub

    <Fact>
    Sub Nome_Del_Giocatore_Dal_Dialogo()
        Dim F As Form1 = Gioco()
        ' Each tuple holds the name typed, the button pressed and the expected name. In the last
        ' case, Cancel keeps Giocatore_X from the case before.
        For Each Prova In {("Mario", "OK", "Mario"), ("", "OK", "Giocatore_X"), ("Luigi", "ANNULLA", "Giocatore_X")}
            Evento(F.TextBox_Nome, "OnClick", EventArgs.Empty)
            Assert.False(F.Enabled)
            Dim Login As LoginForm1 = Finestre.LoginForm1
            Login.UsernameTextBox.Text = Prova.Item1
            If Prova.Item2 = "OK" Then Login.OK.PerformClick() Else Login.Cancel.PerformClick()
            Assert.Equal(Prova.Item3, F.TextBox_Nome.Text)
            Assert.True(F.Enabled)
        Next
    End Sub

    <Fact>
    Sub Crediti_Con_F12()
        Dim F As Form1 = Gioco()
        Tasto(F, Keys.F12)
        Assert.False(F.Enabled)
        Dim Crediti As Credits = Aperta("Credits")
        Assert.Equal("Informazioni su 2048 the Game", Crediti.Text)
        Evento(Crediti, "OnKeyDown", New KeyEventArgs(Keys.F12))
        Assert.True(F.Enabled)
    End Sub

    <Fact>
    Sub Guida_Nella_Cartella_Del_Programma()
        ' This is the same file the F1 handler opens; a CHM file starts with the four ASCII bytes
        ' ITSF.
        Dim Guida As String = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath), "Risorse", "Guida", "2048 The Game 9.6.chm")
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(Guida), 0, 4))
    End Sub

    <Fact>
    Sub Esci_Chiede_Conferma()
        Dim F As Form1 = Gioco()
        ' The answer is armed before the key because the confirmation blocks until a button is
        ' pressed. No leaves the form open; Yes closes and disposes it.
        Rispondi("No")
        Tasto(F, Keys.Escape)
        Assert.False(F.IsDisposed)
        Rispondi("Yes")
        F.EsciToolStripMenuItem.PerformClick()
        Assert.True(F.IsDisposed)
    End Sub
End Class
