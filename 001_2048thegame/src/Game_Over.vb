''' <summary>
''' Gives two ways out of a lost game: undo the last move through Form1's one-step back, or reset
''' the board; both re-enable Form1 before closing.
''' </summary>
Public Class Game_Over

    Private Sub Ritenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ritenta.Click
        ' Riprova: toglie l'ultima mossa.
        Form1.Enabled = True
        Form1.Back1PassoToolStrip_Click(sender, e)
        Me.Close()
    End Sub

    Private Sub Butt_Nuova_Partita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_Nuova_Partita.Click
        Form1.Enabled = True
        Form1.AzzeraToolStripMenuItem_Click(sender, e)
        Me.Close()
    End Sub
End Class
