Public NotInheritable Class Credits

    Private Sub Credits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Configura il titolo della finestra di dialogo.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("Informazioni su {0}", applicationTitle)
        ' Inizializza tutti gli elementi di testo della finestra di dialogo.
        Me.lblMyName.Text = My.Application.Info.ProductName
        Me.lblMyVer.Text = String.Format("Versione {0}", My.Application.Info.Version.ToString)
        Me.LblMyCopy.Text = My.Application.Info.Copyright
        ' Lets the form see key presses before the focused control, so the F12 handler fires.
        Me.KeyPreview = True
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Credits_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs however the dialog closes, so Form1 is re-enabled every time.
        Form1.Enabled = True

    End Sub

    Private Sub Credits_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            Me.Close()
        End If
    End Sub
End Class
