Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Comandi del giocatore comuni ai test delle due parti: tasti di ProcessCmdKey, eventi dei controlli,
''' risposte alle finestre modali, la scacchiera di una Form1.
''' </summary>
Module Comandi

    Sub Tasto(F As Form, k As Keys)
        F.GetType.GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {New Message, k})
    End Sub

    ' Solleva un evento del controllo come Windows Forms (OnClick, OnScroll ...).
    Sub Evento(Controllo As Object, Metodo As String, e As EventArgs)
        Controllo.GetType.GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(Controllo, New Object() {e})
    End Sub

    Function Aperta(Nome As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = Nome)
    End Function

    ' Quando la finestra (modale) Nome compare, le applica Azione: ShowDialog blocca il chiamante.
    Sub AllaFinestra(Nome As String, Azione As Action(Of Form))
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim Finestra As Form = Aperta(Nome)
                               If Finestra Is Nothing Then Return
                               T.Stop()
                               Try
                                   Azione(Finestra)
                               Catch ex As Exception
                                   ' Un'eccezione qui aprirebbe il dialogo di Mono e bloccherebbe il test.
                                   Console.Error.WriteLine(ex)
                                   Finestra.Close()
                               End Try
                           End Sub
        T.Start()
    End Sub

    ' Nella finestra di apertura file di Mono scrive il percorso e preme Open.
    Sub ScegliFile(Percorso As String)
        AllaFinestra("DialogForm", Sub(d)
                                       d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = Percorso
                                       d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                   End Sub)
    End Sub

    ''' <summary>Mette sulla scacchiera 16 valori riga per riga (1 = cella vuota), a partita avviata.</summary>
    Sub Scacchiera(F As Object, ParamArray Valori() As Integer)
        For i As Integer = 0 To 15
            F.Matrice4x4(i \ 4 + 1, i Mod 4 + 1) = Valori(i)
        Next
        F.Stato_eventi = 1
    End Sub

    Function Tessere(F As Object) As Integer
        Dim n As Integer
        For R As Integer = 1 To 4
            For C As Integer = 1 To 4
                If F.Matrice4x4(R, C) > 1 Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Risponde a una MessageBox premendo il pulsante indicato.</summary>
    Sub Rispondi(Pulsante As String)
        AllaFinestra("MessageBoxForm", Sub(m) m.Controls.OfType(Of Button).First(Function(b) b.Text = Pulsante).PerformClick())
    End Sub
End Module
