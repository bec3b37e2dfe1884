<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Holl_Of_Fame
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListaPartite = New System.Windows.Forms.ListView()
        Me.ColGiocatore = New System.Windows.Forms.ColumnHeader()
        Me.ColInizio = New System.Windows.Forms.ColumnHeader()
        Me.ColPunteggio = New System.Windows.Forms.ColumnHeader()
        Me.ColMosse = New System.Windows.Forms.ColumnHeader()
        Me.ButtChiudi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListaPartite
        '
        Me.ListaPartite.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColGiocatore, Me.ColInizio, Me.ColPunteggio, Me.ColMosse})
        Me.ListaPartite.FullRowSelect = True
        Me.ListaPartite.Location = New System.Drawing.Point(12, 12)
        Me.ListaPartite.Name = "ListaPartite"
        Me.ListaPartite.Size = New System.Drawing.Size(460, 250)
        Me.ListaPartite.View = System.Windows.Forms.View.Details
        '
        Me.ColGiocatore.Text = "Giocatore"
        Me.ColGiocatore.Width = 130
        Me.ColInizio.Text = "Inizio"
        Me.ColInizio.Width = 150
        Me.ColPunteggio.Text = "Punteggio"
        Me.ColPunteggio.Width = 90
        Me.ColMosse.Text = "Mosse"
        Me.ColMosse.Width = 70
        '
        'ButtChiudi
        '
        Me.ButtChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtChiudi.Location = New System.Drawing.Point(352, 272)
        Me.ButtChiudi.Name = "ButtChiudi"
        Me.ButtChiudi.Size = New System.Drawing.Size(120, 40)
        Me.ButtChiudi.TabIndex = 0
        Me.ButtChiudi.Text = "&Chiudi"
        '
        'Holl_Of_Fame
        '
        Me.AcceptButton = Me.ButtChiudi
        Me.ClientSize = New System.Drawing.Size(484, 324)
        Me.Controls.Add(Me.ButtChiudi)
        Me.Controls.Add(Me.ListaPartite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Holl_Of_Fame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2048+ Hall Of Fame"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListaPartite As System.Windows.Forms.ListView
    Friend WithEvents ColGiocatore As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColInizio As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColPunteggio As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColMosse As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtChiudi As System.Windows.Forms.Button

End Class
