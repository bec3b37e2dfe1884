Public Class Congratulazioni

    ''' <summary>
    ''' Mostra la tessera obiettivo raggiunta (2048, 4096, 8192 ...).
    ''' </summary>
    Public Sub New(ByVal Valore As Integer)
        InitializeComponent()
        LblValore.Text = "Hai raggiunto " & Valore & " !"
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Me.Close()
    End Sub

    Private Sub Congratulazioni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Comunque si chiuda, la finestra principale torna attiva.
        Form1.Enabled = True
    End Sub
End Class
