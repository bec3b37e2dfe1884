Public NotInheritable Class Credits

    Private Sub Credits_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Imposta il titolo della finestra di dialogo, che include il nome dell'applicazione.
        '
        ' Posizionamento del titolo dell'assembly:
        '
        ' Se è disponibile il titolo dell'applicazione:
        ' app originale in Visual Studio: Progetto->Proprietà->Applicazione->Informazioni sull'assembly->Titolo
        ' app nuova in Visual Studio 2013/2015: Progetto->Proprietà->Informazioni sull'assembly->Titolo
        '
        ' Se non è definito tale titolo, viene impostato il nome dell'assembly.
        '
        ' Il titolo della finestra di dialogo del progetto di esempio AssemblyInfo.vb viene quindi rimosso, 
        ' pertanto il titolo predefinito della finestra di dialogo dovrà essere impostato con codice.
        If My.Application.Info.Title <> "" Then
            Me.Text = String.Format("Informazioni su {0}", My.Application.Info.Title)
        Else
            ' Used when no title is set: the assembly name, without an extension.
            Me.Text = String.Format("Informazioni su {0}", System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName))
        End If

        ' Inizializza tutti gli altri campi dialog box con i dati dell'assembly.
        lblMyName.Text = My.Application.Info.ProductName
        lblMyVer.Text = String.Format("Versione {0}", My.Application.Info.Version.ToString)
        LblMyCopy.Text = My.Application.Info.Copyright

        ' Lets the form see key presses before the focused tab control or link does, so F12 closes
        ' the dialog wherever focus sits.
        KeyPreview = True

    End Sub

    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()

    End Sub

    Private Sub Credits_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every way out, F12 or the title-bar button, so the main game window is
        ' re-enabled however the dialog closes.
        Form1.Enabled = True
    End Sub

    Private Sub Credits_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.F12) Then
            Me.Close()

        End If
    End Sub


End Class
