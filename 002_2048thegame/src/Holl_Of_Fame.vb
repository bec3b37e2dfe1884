Public Class Holl_Of_Fame

    ''' <summary>
    ''' Elenca le partite registrate in Risorse\Replay, punteggio migliore per primo. Il nome del file
    ''' è Giocatore_Partenza (come lo scrive Salva_Sequenza), l'ultima riga porta il punteggio finale.
    ''' </summary>
    Private Sub Holl_Of_Fame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' La data di partenza nel nome ha tante parti separate da "_" quanti sono gli spazi di una data.
        Dim PartiData As Integer = Now.ToString.Split(" "c).Length
        Dim Partite As New List(Of ListViewItem)
        For Each Nomefile As String In IO.Directory.GetFiles(Application.StartupPath & "\Risorse\Replay", "*.txt")
            Dim Parti() As String = IO.Path.GetFileNameWithoutExtension(Nomefile).Split("_"c)
            Dim Righe() As String = IO.File.ReadAllLines(Nomefile)
            If Parti.Length <= PartiData Or Righe.Length = 0 Then Continue For
            Dim Campi() As String = Righe(Righe.Length - 1).Split(";"c)
            If Campi.Length <> 19 Then Continue For
            Partite.Add(New ListViewItem({String.Join("_", Parti, 0, Parti.Length - PartiData),
                                          String.Join(" ", Parti, Parti.Length - PartiData, PartiData),
                                          Campi(18), (Righe.Length - 1).ToString}))
        Next
        ListaPartite.Items.AddRange(Partite.OrderByDescending(Function(p) CInt(p.SubItems(2).Text)).ToArray)
    End Sub

    Private Sub ButtChiudi_Click(sender As Object, e As EventArgs) Handles ButtChiudi.Click
        Me.Close()
    End Sub

    Private Sub Holl_Of_Fame_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
    End Sub
End Class
