''' <summary>
''' Game-over dialog that re-enables Form1, passes its own sender and arguments to one of Form1's
''' menu handlers, then closes.
''' </summary>
Public Class Game_Over

    Private Sub Ritenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ritenta.Click
        ' With Back_Bonus above zero, retry undoes one step; otherwise it starts over, just like
        ' the new-game button.
        If Back_Bonus > 0 Then
            Form1.Enabled = True
            Form1.Back1PassoToolStrip_Click(sender, e)
            Me.Close()
        Else
            Form1.Enabled = True
            Form1.AzzeraToolStripMenuItem_Click(sender, e)
            Me.Close()
        End If

    End Sub

    Private Sub Butt_Nuova_Partita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_Nuova_Partita.Click
        Form1.Enabled = True
        Form1.AzzeraToolStripMenuItem_Click(sender, e)
        Me.Close()

    End Sub
End Class
