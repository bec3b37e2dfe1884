''' <summary>
''' Name-entry dialog that sets the shared Giocatore value and shows whether a suspended game can be
''' resumed. When shown, it fills the text box from Giocatore and reads the first line of the
''' suspend file. On closing it re-enables Form1 and copies Giocatore into Form1's name box.
''' </summary>
Public Class LoginForm1

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If UsernameTextBox.Text = "" Then
            Giocatore = "Giocatore_X"
        Else
            Giocatore = UsernameTextBox.Text
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Cancel keeps the earlier Giocatore and ignores any edited text, except that an empty box
        ' still falls back to the default name.
        If UsernameTextBox.Text = "" Then
            Giocatore = "Giocatore_X"
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every Me.Close call in this form passes through here, so the name copy happens after
    ''' Giocatore has been set.
    ''' </summary>
    Private Sub LoginForm1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.Enabled = True
        Form1.TextBox_Nome.Text = Giocatore
    End Sub


    Private Sub LoginForm1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Runs when the dialog is shown or hidden, not when it regains focus, so a name typed so
        ' far stays while the player visits another window.
        UsernameTextBox.Text = Giocatore

        If System.IO.File.Exists(Application.StartupPath & "\Risorse\Replay\Sosp.sos") Then
            ButtRiprendi.Enabled = True
            Dim re As New IO.StreamReader(Application.StartupPath & "\Risorse\Replay\Sosp.sos")
            ' The decoded line is split on semicolons, and fields 0 and 17 are shown, so it needs
            ' at least 18 fields.
            RigaLettaInSospensione = DeCripta(re.ReadLine).Split(";")
            re.Close()
            LabInfo.Text = "Puoi riprendere la partita del: " & RigaLettaInSospensione(0) & Environment.NewLine & "Giocatore: " & RigaLettaInSospensione(17)
        Else
            ButtRiprendi.Enabled = False
            LabInfo.Text = "Nessuna partita in sospensione"
        End If
    End Sub

    Private Sub ButtRiprendi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtRiprendi.Click
        Form1.CaricaSospesa()
        Me.Close()
    End Sub
End Class
