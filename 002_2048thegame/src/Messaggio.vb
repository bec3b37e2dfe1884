Public Class Messaggio

    Private Sub Messaggio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Solo una partita in gioco si può sospendere.
        ButtSospendi.Visible = (Form1.Stato_eventi = 1)
    End Sub

    Private Sub ButtEsci_Click(sender As Object, e As EventArgs) Handles ButtEsci.Click
        ' Form1_FormClosing annulla ogni chiusura, quindi il programma termina qui.
        My.Settings.Save()
        End
    End Sub

    ''' <summary>
    ''' Scrive la partita in Risorse\Replay\Sosp.sos, una riga cifrata con i campi nell'ordine in cui
    ''' li leggono LoginForm1_VisibleChanged e CaricaSospesa, poi esce.
    ''' </summary>
    Private Sub ButtSospendi_Click(sender As Object, e As EventArgs) Handles ButtSospendi.Click
        Dim Campi As New List(Of Object) From {Now}
        With Form1
            For R As Integer = 1 To 4
                For C As Integer = 1 To 4
                    Campi.Add(.Matrice4x4(R, C))
                Next
            Next
            Campi.AddRange({Giocatore, .Punteggio, .mosse, .Animazione_On, .Audio_On, .Registra_Partita, .NumericUpDown1.Value,
                            Back_Bonus, .Max_Potenza_Raggiunta, .TipoGrafica, Now.ToOADate - .Partenza.ToOADate - BreakTime, Livello_Diff})
        End With
        CheckDirectory()
        IO.File.WriteAllText(Application.StartupPath & "\Risorse\Replay\Sosp.sos", Cripta(String.Join(";", Campi)))
        ButtEsci_Click(sender, e)
    End Sub

    Private Sub ButtAnnulla_Click(sender As Object, e As EventArgs) Handles ButtAnnulla.Click
        Me.Close()
    End Sub

    Private Sub Messaggio_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
    End Sub
End Class
