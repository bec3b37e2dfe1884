Imports _2048_the_game

''' <summary>
''' Avvia il gioco come il programma (istanza predefinita di Form1, dalla cartella stubs) e lo comanda
''' come un giocatore: tasti di ProcessCmdKey, clic su pulsanti e menu, risposte alle finestre.
''' </summary>
Module Aiuto

    ReadOnly Property Forme As Global._2048_the_game.My.MyProject.MyForms = Global._2048_the_game.My.MyProject.Forms
    ReadOnly Property Impostazioni As Global._2048_the_game.My.MySettings = Global._2048_the_game.My.MySettings.Default
    ReadOnly Property Cartella_Replay As String = IO.Path.Combine(Application.StartupPath, "Risorse", "Replay")

    ' Apre il programma da capo (impostazioni dal disco, Form1 nuova): il Load chiede il nome con
    ' LoginForm1.ShowDialog, a cui si risponde con Risposta quando compare.
    Function Avvio(Risposta As Action(Of LoginForm1)) As Form1
        Dim Cartella As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(Cartella, "stubs"))
            Cartella = IO.Path.GetDirectoryName(Cartella.TrimEnd("/"c))
        Loop
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(Cartella, "stubs"))
        Forme.Form1 = Nothing
        Giocatore = Nothing
        Impostazioni.Reload()
        AllaFinestra("LoginForm1", Sub(l) Risposta(l))
        Forme.Form1.Show()
        Application.DoEvents()
        Return Forme.Form1
    End Function

    ' Form1 in attesa di partita, livello Media, audio e animazione accesi, niente registrazione.
    Function Gioco() As Form1
        If Forme.m_Form1 Is Nothing OrElse Forme.m_Form1.IsDisposed Then Avvio(Sub(l) l.OK.PerformClick())
        Dim F As Form1 = Forme.Form1
        For Each Altra As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot F).ToList
            Altra.Close()
        Next
        F.Enabled = True
        F.InMovimento = False
        ' Record alto: niente nuovo record (suono, pausa) dove il test non lo cerca.
        Impostazioni.Record = 1000000
        Livello_Diff = 1
        F.NumericUpDown1.Value = 2
        If F.Registra_Partita Then Tasto(F, Keys.R)
        If Not F.Audio_On Then Tasto(F, Keys.S)
        If Not F.AnimazioneOnoffToolStrip.Checked Then F.AnimazioneOnoffToolStrip.PerformClick()
        Tasto(F, Keys.H)
        Tasto(F, Keys.D0)
        Application.DoEvents()
        Return F
    End Function

    ' Lascia lavorare la coda dei messaggi (Timer1).
    Sub Attesa(Millisecondi As Integer)
        Dim Fine As Date = Now.AddMilliseconds(Millisecondi)
        Do Until Now > Fine
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Function Celle(F As Form1) As Integer()
        Return Enumerable.Range(0, 16).Select(Function(i) F.Matrice4x4(i \ 4 + 1, i Mod 4 + 1)).ToArray
    End Function

    ' Scrive in Risorse\Replay una partita come Salva_Sequenza. Passo "16 celle|nuova punti": "|" è l'ora, " " è ";".
    Function Partita(Nomefile As String, ParamArray Passi() As String) As String
        Dim Percorso As String = IO.Path.Combine(Cartella_Replay, Nomefile)
        IO.File.WriteAllLines(Percorso, Passi.Select(Function(p) p.Replace(" ", ";").Replace("|", ";" & Now.ToString & ";")))
        Return Percorso
    End Function
End Module
