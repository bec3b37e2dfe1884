Imports System.Reflection
Imports _2048_the_game

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Avvia il gioco come il programma (istanza predefinita di Form1, dalla cartella stubs) e lo comanda
''' come un giocatore: tasti di ProcessCmdKey, clic su pulsanti e menu.
''' </summary>
Module Aiuto

    Function Gioco() As Form1
        Dim Cartella As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(Cartella, "stubs"))
            Cartella = IO.Path.GetDirectoryName(Cartella.TrimEnd("/"c))
        Loop
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(Cartella, "stubs"))
        Dim F As Form1 = Global._2048_the_game.My.MyProject.Forms.Form1
        If Not F.Visible Then F.Show()
        For Each Altra As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot F).ToList
            Altra.Close()
        Next
        F.Enabled = True
        F.InMovimento = False
        Tasto(F, Keys.D0)
        Application.DoEvents()
        Return F
    End Function

    Function Tasto(F As Form, k As Keys) As Boolean
        Dim Msg As New Message
        Return F.GetType.GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, New Object() {Msg, k})
    End Function

    ''' <summary>Solleva un evento del controllo come farebbe Windows Forms (OnClick, OnScroll ...).</summary>
    Sub Evento(Controllo As Object, Metodo As String, e As EventArgs)
        Controllo.GetType.GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(Controllo, New Object() {e})
    End Sub

    Function Aperta(Nome As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType.Name = Nome)
    End Function

    ''' <summary>Quando la finestra modale Nome compare, le applica Azione (ShowDialog blocca il chiamante).</summary>
    Sub AllaFinestra(Nome As String, Azione As Action(Of Form))
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim Finestra As Form = Aperta(Nome)
                               If Finestra IsNot Nothing Then T.Stop() : Azione(Finestra)
                           End Sub
        T.Start()
    End Sub

    ''' <summary>Mette sulla scacchiera 16 valori riga per riga (1 = cella vuota), a partita avviata.</summary>
    Sub Scacchiera(F As Form1, ParamArray Valori() As Integer)
        For i As Integer = 0 To 15
            F.Matrice4x4(i \ 4 + 1, i Mod 4 + 1) = Valori(i)
        Next
        F.Stato_eventi = 1
    End Sub

    Function Tessere(F As Form1) As Integer
        Dim n As Integer
        For R As Integer = 1 To 4
            For C As Integer = 1 To 4
                If F.Matrice4x4(R, C) > 1 Then n += 1
            Next
        Next
        Return n
    End Function
End Module

Module Dialoghi

    ''' <summary>Nella finestra di apertura file di Mono scrive il percorso e preme Open.</summary>
    Sub ScegliFile(Percorso As String)
        AllaFinestra("DialogForm", Sub(d)
                                       d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = Percorso
                                       d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                   End Sub)
    End Sub

    ''' <summary>Risponde a una MessageBox premendo il pulsante indicato.</summary>
    Sub Rispondi(Pulsante As String)
        AllaFinestra("MessageBoxForm", Sub(m) m.Controls.OfType(Of Button).First(Function(b) b.Text = Pulsante).PerformClick())
    End Sub
End Module
