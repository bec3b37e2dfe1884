<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Congratulazioni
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
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.LblTitolo = New System.Windows.Forms.Label()
        Me.LblValore = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = My.Resources.Resources.Logo_2048
        Me.LogoPictureBox.Location = New System.Drawing.Point(15, 21)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(105, 105)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabStop = False
        '
        'LblTitolo
        '
        Me.LblTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.LblTitolo.ForeColor = System.Drawing.Color.Green
        Me.LblTitolo.Location = New System.Drawing.Point(130, 21)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(290, 43)
        Me.LblTitolo.Text = "Congratulazioni!"
        '
        'LblValore
        '
        Me.LblValore.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblValore.Location = New System.Drawing.Point(134, 75)
        Me.LblValore.Name = "LblValore"
        Me.LblValore.Size = New System.Drawing.Size(286, 30)
        '
        'OK
        '
        Me.OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OK.Location = New System.Drawing.Point(297, 140)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(120, 40)
        Me.OK.TabIndex = 0
        Me.OK.Text = "&OK"
        '
        'Congratulazioni
        '
        Me.AcceptButton = Me.OK
        Me.ClientSize = New System.Drawing.Size(432, 193)
        Me.ControlBox = False
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.LblValore)
        Me.Controls.Add(Me.LblTitolo)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Congratulazioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2048+ "
        Me.TopMost = True
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents LblValore As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button

End Class
