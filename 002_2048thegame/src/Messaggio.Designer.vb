<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Messaggio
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
        Me.LblDomanda = New System.Windows.Forms.Label()
        Me.ButtEsci = New System.Windows.Forms.Button()
        Me.ButtAnnulla = New System.Windows.Forms.Button()
        Me.ButtSospendi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblDomanda
        '
        Me.LblDomanda.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LblDomanda.Location = New System.Drawing.Point(15, 20)
        Me.LblDomanda.Name = "LblDomanda"
        Me.LblDomanda.Size = New System.Drawing.Size(400, 60)
        Me.LblDomanda.Text = "Vuoi uscire dal gioco?"
        Me.LblDomanda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtEsci
        '
        Me.ButtEsci.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtEsci.Location = New System.Drawing.Point(15, 100)
        Me.ButtEsci.Name = "ButtEsci"
        Me.ButtEsci.Size = New System.Drawing.Size(120, 40)
        Me.ButtEsci.TabIndex = 0
        Me.ButtEsci.Text = "&Esci"
        '
        'ButtSospendi
        '
        Me.ButtSospendi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtSospendi.Location = New System.Drawing.Point(155, 100)
        Me.ButtSospendi.Name = "ButtSospendi"
        Me.ButtSospendi.Size = New System.Drawing.Size(120, 40)
        Me.ButtSospendi.TabIndex = 1
        Me.ButtSospendi.Text = "&Sospendi"
        '
        'ButtAnnulla
        '
        Me.ButtAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtAnnulla.Location = New System.Drawing.Point(295, 100)
        Me.ButtAnnulla.Name = "ButtAnnulla"
        Me.ButtAnnulla.Size = New System.Drawing.Size(120, 40)
        Me.ButtAnnulla.TabIndex = 2
        Me.ButtAnnulla.Text = "&Annulla"
        '
        'Messaggio
        '
        Me.CancelButton = Me.ButtAnnulla
        Me.ClientSize = New System.Drawing.Size(432, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtAnnulla)
        Me.Controls.Add(Me.ButtSospendi)
        Me.Controls.Add(Me.ButtEsci)
        Me.Controls.Add(Me.LblDomanda)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Messaggio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2048+ "
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblDomanda As System.Windows.Forms.Label
    Friend WithEvents ButtEsci As System.Windows.Forms.Button
    Friend WithEvents ButtAnnulla As System.Windows.Forms.Button
    Friend WithEvents ButtSospendi As System.Windows.Forms.Button

End Class
