<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBreak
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
        Me.LblPausa = New System.Windows.Forms.Label()
        Me.ButtRiprendi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblPausa
        '
        Me.LblPausa.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.2!, System.Drawing.FontStyle.Bold)
        Me.LblPausa.ForeColor = System.Drawing.Color.Red
        Me.LblPausa.Location = New System.Drawing.Point(20, 20)
        Me.LblPausa.Name = "LblPausa"
        Me.LblPausa.Size = New System.Drawing.Size(260, 50)
        Me.LblPausa.Text = "PAUSA"
        Me.LblPausa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtRiprendi
        '
        Me.ButtRiprendi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ButtRiprendi.Location = New System.Drawing.Point(90, 85)
        Me.ButtRiprendi.Name = "ButtRiprendi"
        Me.ButtRiprendi.Size = New System.Drawing.Size(120, 40)
        Me.ButtRiprendi.TabIndex = 0
        Me.ButtRiprendi.Text = "&Riprendi"
        '
        'FormBreak
        '
        Me.AcceptButton = Me.ButtRiprendi
        Me.ClientSize = New System.Drawing.Size(300, 145)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtRiprendi)
        Me.Controls.Add(Me.LblPausa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormBreak"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2048+ Pausa"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblPausa As System.Windows.Forms.Label
    Friend WithEvents ButtRiprendi As System.Windows.Forms.Button

End Class
