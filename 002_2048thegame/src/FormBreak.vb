Public Class FormBreak

    Dim Inizio_Pausa As Date

    Private Sub FormBreak_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Durante la pausa non si gioca.
        Form1.Enabled = False
        Inizio_Pausa = Now
    End Sub

    Private Sub ButtRiprendi_Click(sender As Object, e As EventArgs) Handles ButtRiprendi.Click
        Me.Close()
    End Sub

    Private Sub FormBreak_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' La durata della pausa non conta nel tempo di gioco (Timer1_Tick la toglie).
        BreakTime += Now.ToOADate - Inizio_Pausa.ToOADate
        Form1.Enabled = True
    End Sub
End Class
