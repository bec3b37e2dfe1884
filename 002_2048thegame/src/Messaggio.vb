Public Class Messaggio

    Private Sub ButtEsci_Click(sender As Object, e As EventArgs) Handles ButtEsci.Click
        ' Form1_FormClosing annulla ogni chiusura, quindi il programma termina qui.
        My.Settings.Save()
        End
    End Sub

    Private Sub ButtAnnulla_Click(sender As Object, e As EventArgs) Handles ButtAnnulla.Click
        Me.Close()
    End Sub

    Private Sub Messaggio_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.Enabled = True
    End Sub
End Class
