''' <summary>
''' Variabili e procedure comuni alle finestre del gioco.
''' </summary>
Module Modulo_Gioco

    Public Giocatore As String
    Public Nuovo_Record As Boolean
    Public Win As Boolean                       'True dopo una tessera obiettivo, fino alla mossa seguente
    Public RS As Boolean
    Public Back_Bonus As Integer                'Crediti per tornare indietro di una mossa
    Public Livello_Diff As Integer = 1          '0 Facile, 1 Media, 2 Difficile, 3 Molto_Difficile
    Public opz_Scelta As New List(Of Integer)   'Valori da cui Rand_2_4 estrae la nuova tessera
    Public BreakTime As Double                  'Durata delle pause della partita, in giorni
    Public RigaLettaInSospensione() As String
    Public Classifica_Gioco As Holl_Of_Fame

    Sub CheckDirectory()
        If Not IO.Directory.Exists(Application.StartupPath & "\Risorse\Replay") Then IO.Directory.CreateDirectory(Application.StartupPath & "\Risorse\Replay")
    End Sub

    ''' <summary>
    ''' Più il livello è alto, più 4 escono e meno crediti di Indietro si hanno.
    ''' </summary>
    Sub Gestione_Difficolta_Livello(ByVal livello As Integer)
        Dim Opzioni()() As Integer = {New Integer() {2, 2, 2, 2, 4}, New Integer() {2, 2, 2, 4}, New Integer() {2, 2, 4}, New Integer() {2, 4}}
        Dim Nomi() As String = {"Facile", "Media", "Difficile", "Molto_Difficile"}
        opz_Scelta = New List(Of Integer)(Opzioni(livello))
        Back_Bonus = Choose(livello + 1, 5, 3, 2, 1)
        With Form1
            .Butt_1PassoBack.Text = Back_Bonus.ToString
            .FacileToolStrip.Checked = (livello = 0) : .RadioBF.Checked = (livello = 0)
            .MediaToolStrip.Checked = (livello = 1) : .RadioBM.Checked = (livello = 1)
            .DifficileToolStrip.Checked = (livello = 2) : .RadioBD.Checked = (livello = 2)
            .MoltoDifficileToolStrip.Checked = (livello = 3) : .RadioBMoreD.Checked = (livello = 3)
            .Lbl_Diff.Text = "Diff: " & Nomi(livello)
        End With
    End Sub

    ''' <summary>
    ''' Premio per una tessera obiettivo: crediti di Indietro, di più ai livelli facili.
    ''' </summary>
    Sub Premio_Bonus(ByVal livello As Integer)
        Back_Bonus += 4 - livello
        Form1.Butt_1PassoBack.Text = Back_Bonus.ToString
    End Sub

    Private Function Cifrario() As Security.Cryptography.Aes
        Cifrario = Security.Cryptography.Aes.Create()
        Using Sha As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
            Cifrario.Key = Sha.ComputeHash(Text.Encoding.UTF8.GetBytes("2048 The Game"))
        End Using
        Cifrario.IV = Cifrario.Key.Take(16).ToArray
    End Function

    ''' <summary>
    ''' Cifra il testo in una riga Base64 (file della partita sospesa).
    ''' </summary>
    Function Cripta(ByVal testo As String) As String
        Dim Dati() As Byte = Text.Encoding.UTF8.GetBytes(testo)
        Using Algoritmo As Security.Cryptography.Aes = Cifrario()
            Return Convert.ToBase64String(Algoritmo.CreateEncryptor.TransformFinalBlock(Dati, 0, Dati.Length))
        End Using
    End Function

    Function DeCripta(ByVal testo As String) As String
        Dim Dati() As Byte = Convert.FromBase64String(testo)
        Using Algoritmo As Security.Cryptography.Aes = Cifrario()
            Return Text.Encoding.UTF8.GetString(Algoritmo.CreateDecryptor.TransformFinalBlock(Dati, 0, Dati.Length))
        End Using
    End Function

End Module
