Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents But_UP As System.Windows.Forms.Button
    Friend WithEvents But_L As System.Windows.Forms.Button
    Friend WithEvents But_R As System.Windows.Forms.Button
    Friend WithEvents But_Down As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OpzioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSLabel_Stato As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Back1PassoToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AzzeraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Nome As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DevelopersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelezionaSetImmaginiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginiSet1ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginiSet2ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImmaginiSet3ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginiSet4ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImmaginiSet5ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImmaginiSet6ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginiSet7ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImmaginiSet8ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuidaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnimazioneOnoffToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Animazione1ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Animazione2ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Animazione3ToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VediSetimmaginiToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioOnOffToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonAvvia As System.Windows.Forms.Button
    Friend WithEvents AvviaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Butt_1PassoBack As System.Windows.Forms.Button
    Friend WithEvents HallOfFameToolStrip As System.Windows.Forms.ToolStripMenuItem

End Class
