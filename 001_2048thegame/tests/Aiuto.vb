Imports _2048_the_game

''' <summary>
''' Avvia il gioco come il programma (istanza predefinita di Form1, dalla cartella stubs) e lo comanda
''' come un giocatore: tasti di ProcessCmdKey, clic su pulsanti e menu.
''' </summary>
Module Aiuto

    Function Gioco() As Form1
        Dim Cartella As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(Cartella, "stubs"))
            Cartella = IO.Path.GetDirectoryName(Cartella.TrimEnd("/"c))
        Loop
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(Cartella, "stubs"))
        Dim F As Form1 = Global._2048_the_game.My.MyProject.Forms.Form1
        If Not F.Visible Then F.Show()
        For Each Altra As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot F).ToList
            Altra.Close()
        Next
        F.Enabled = True
        F.InMovimento = False
        Tasto(F, Keys.D0)
        Application.DoEvents()
        Return F
    End Function
End Module
