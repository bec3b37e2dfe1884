''' <summary>
''' Asks for the player name, prefilled from Form1's name box. OK writes it to Form1.Giocatore and
''' to the name box, Cancel changes nothing, and closing by any route re-enables Form1, which the
''' name-box click had disabled.
''' </summary>
Public Class LoginForm1

    Private Sub LoginForm1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' La ripresa di una partita sospesa non c'è in questa versione.
        ButtRiprendi.Visible = False
        LabInfo.Visible = False
        UsernameTextBox.Text = Form1.TextBox_Nome.Text
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' An empty box falls back to the default name Giocatore_X instead of leaving the player
        ' unnamed.
        If UsernameTextBox.Text = "" Then
            Form1.Giocatore = "Giocatore_X"
        Else
            Form1.Giocatore = UsernameTextBox.Text
        End If
        Form1.TextBox_Nome.Text = Form1.Giocatore
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' ANNULLA lascia il nome com'era.
        Me.Close()
    End Sub

    Private Sub LoginForm1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.Enabled = True
    End Sub
End Class
