' Draws and refreshes a 4x4 2048 board on a Windows Forms form. It creates sixteen PictureBox
' cells, fills ImageList1 with sixteen tile images for the chosen symbol set, and shows each board
' value as the image at index log2(value)-1. After each redraw it can animate the newly placed
' tile, update the stored record in My.Settings and, when recording is on, append a replay line to
' a text file. State is shared through fields of the partial class such as Stato_eventi, where 1
' marks a running game, along with Punteggio, mosse, Mat4x4Pict_2048, Matrice4x4 and
' Indx_Nuovo_Val. CreaSchema4X4Classic2048 must run before anything indexes Mat4x4Pict_2048, and
' Crea_Simboli must fill ImageList1 before Visualizza_Immagine_Celle2048 reads from it.
Imports System.IO
Imports System.Threading

Partial Public Class Form1
    Inherits Form

#Region "FUNZIONI unica Mia"

    ' FUNZIONE = Random Scegli fra due numeri es. 2 o 4 VaL
    Function Rand_2_4() As Integer
        ' The option list is copied to an array on every call and one element is picked uniformly,
        ' because Next(0, Length) excludes the upper bound. An empty opz_Scelta leaves no valid
        ' index, so the lookup below raises an exception.
        Dim opzioni() As Integer = opz_Scelta.ToArray
        ' Assigning to the function name sets the return value.
        Rand_2_4 = opzioni(Generatore.Next(0, opzioni.Length))
    End Function

    ' FUNZIONE PRIVATE Controlla_Punteggio
    Private Sub Controlla_Punteggio()
        If Stato_eventi = -2 Then Exit Sub  '### ESCE SE LA PARTITA E' ANCORA IN STATO = -2 (MAI INIZIATA)
        ' The test is strictly greater, so tying the record changes nothing. With a record of 500,
        ' a score of 500 is ignored and 504 is saved.
        If Punteggio - My.Settings.Record > 0 Then      ''### Controlla Punteggio Record 
            Giocatore = TextBox_Nome.Text
            My.Settings.Record = Punteggio
            My.Settings.Mosse_Rec = mosse
            My.Settings.Nome = Giocatore
            My.Settings.Max_Valore = Max_Potenza_Raggiunta
            ' The save runs on every call while the score is above the old record, so the stored
            ' record follows the live score for the rest of that game.
            My.Settings.Save()
            If Audio_On Then Thread.Sleep(200)
            ' Nuovo_Record makes the sound and the red label happen only on the first crossing.
            ' Later calls still save, but silently.
            If Nuovo_Record = False Then
                Nuovo_Record = True
                If Audio_On Then Suono2.play() '### Introduce un Suono di inizio
                Label1.ForeColor = Color.Red
            End If
        End If
        ' These labels are refreshed on every call, record or not, from the persisted settings.
        Label1.Text = "Punteggio Record: " & My.Settings.Record
        Label2.Text = "Mosse: " & My.Settings.Mosse_Rec
        Label3.Text = "Record di: " & My.Settings.Nome
        Label4.Text = "Max_Val: " & My.Settings.Max_Valore
        TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
    End Sub

#Region "ANIMAZZIONE"

    ' ### Funzione Timer1_Tick
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' A win freezes the clock display.
        If Win = True Then Exit Sub
        ' While Stato_eventi is 0, Partenza is reset on each tick. Elapsed time therefore counts
        ' from the last tick before the game enters state 1.
        If Stato_eventi = 0 Then
            lblInfo.Text = Date.Now.ToString
            Partenza = DateTime.Now ' ### Carica Ora
        ElseIf Stato_eventi = 1 Then
            ' OLE automation dates are days as a Double, so this subtracts start time and
            ' BreakTime (also in days) and turns the result back into a DateTime whose time of day
            ' is the elapsed time. For example, 90 s is 0.0010417 days, which reads as 00:01:30.
            Tempo = DateTime.FromOADate(Now.ToOADate - Partenza.ToOADate - BreakTime)
            lblInfo.Text = "Tempo:        " & Tempo
        End If
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Cells are numbered 1 to 16 row by row, each 84 px square with a 2 px gap, starting at x=13,
    ''' y=12. Row 2, column 3 is cell 7 at x = 13 + 2*86 = 185 and y = 12 + 86 = 98.
    ''' </summary>
    Sub CreaSchema4X4Classic2048()
        Panel1.Controls.Clear()
        ' ReDim with 16 gives indices 0 to 16. Index 0 is never assigned here, so it stays
        ' Nothing.
        ReDim Mat4x4Pict_2048(16)
        Dim Jx4 As Integer
        Dim iXC As Integer = 12
        Dim Contatore = 0
        Dim Misura = 84
        For i = 1 To 4
            Jx4 = 13
            For j = 1 To 4
                Contatore = Contatore + 1
                Mat4x4Pict_2048(Contatore) = New PictureBox
                With Mat4x4Pict_2048(Contatore)
                    .AutoSize = False
                    .Font = New Font("Arial", 12, FontStyle.Bold)
                    .Size = New Size(Misura, Misura)
                    .Location = New Point(Jx4, iXC)
                    .BackColor = Scelta_Colori(TipoGrafica)
                    .ForeColor = Color.Maroon
                    .Name = "Cella_" & i.ToString & "-" & j.ToString
                    .Text = j.ToString
                    ' The "row-column" Tag is the key that Visualizza_Immagine_Celle2048 matches
                    ' against matrix coordinates.
                    .Tag = i.ToString & "-" & j.ToString
                    .BackgroundImageLayout = ImageLayout.Center
                    Panel1.Controls.Add(Mat4x4Pict_2048(Contatore))
                End With
                Jx4 = Jx4 + Misura + 2
            Next
            iXC = iXC + Misura + 2
        Next

    End Sub

#Region "TOOLSTRIP-MENU STRIP"
    ''' <summary>
    ''' The sender's Tag must be "L", "R", "U" or "D". All four buttons go white first, so only the
    ''' pressed one stays highlighted, and any other tag leaves all of them white.
    ''' </summary>
    Private Sub cambia_colore_P(sender As Object)
        Dim Dove As String = sender.tag
        But_L.BackColor = Color.White
        But_R.BackColor = Color.White
        But_UP.BackColor = Color.White
        But_Down.BackColor = Color.White
        Select Case Dove
            Case "L"
                But_L.BackColor = Color.DarkOliveGreen
            Case "R"
                But_R.BackColor = Color.DarkOliveGreen
            Case "U"
                But_UP.BackColor = Color.DarkOliveGreen
            Case "D"
                But_Down.BackColor = Color.DarkOliveGreen
        End Select
        ' Every call made while Stato_eventi is 1 adds one move.
        If Stato_eventi = 1 Then
            mosse += 1 '### Tiene Conto delle MOSSE
            TSLabel_Stato.Text = "Stato: Punteggio " & Punteggio & "   Mosse " & mosse
        End If
        ' The first press starts Timer1, which starts the clock in Timer1_Tick.
        If Timer1.Enabled = False Then Timer1.Enabled = True ' Avvia Animazzioni BOTTONE LCD
    End Sub
#End Region


#Region "Animazzione Pbx"
    ''' <summary>
    ''' Runs at most one animation, checking menu options in the order 2, 1, 3. Each step blocks the
    ''' UI thread with Thread.Sleep.
    ''' </summary>
    Public Sub Animazione_Pbx(ByRef Pbx As PictureBox)
        ' InMovimento is set before the null check, so it is set even when no cell is passed.
        If Stato_eventi = 1 Then InMovimento = True
        If Pbx Is Nothing = True Then Exit Sub
        ' Repainting the form first makes the board's current state visible before the frames
        ' start.
        Refresh()
        '''''''''///////////////////////////////////////      / GESTIONE ANIMAZZIONE  /        ////////////////////////////////////////////////////////
        If Animazione2ToolStrip.Checked = True Then  'Animazione 2 Rimbalzo Picture #####################################################################
            Pbx.BringToFront()
            Dim t As Integer = 3
            Dim Passo As Integer = 1
            Dim Posizione As Point
            ' In the shrink phase, five steps take 3 px off each side length and shift the cell 1
            ' px right and down (84 becomes 69, offset +5). The grow loop reverses exactly the
            ' same amounts, so size and position come back to the start.
            For x = 1 To 5
                Pbx.Width -= t
                Pbx.Height -= t
                Thread.Sleep(1)
                Posizione = New Point((Pbx.Left + Passo), (Pbx.Top + Passo))
                Pbx.Location = Posizione
            Next
            For x = 1 To 5
                Pbx.Width += t
                Pbx.Height += t
                ' The grow phase waits 50 ms per step, about 250 ms in all, against about 5 ms for
                ' the shrink.
                Thread.Sleep(50)
                Posizione = New Point(Pbx.Left - Passo, Pbx.Top - Passo)
                Pbx.Location = Posizione
                Pbx.Refresh()
            Next
        ElseIf Animazione1ToolStrip.Checked = True Then  ' '### ANIMAZZIONE 1 ----> APPARIZIONE.         ##########################################################
            ' The image is taken off the control so its own painting does not cover the frames.
            ' Frames are drawn straight onto the control's surface and are not kept.
            Dim BmpBuff As Bitmap = Pbx.Image
            Pbx.Image = Nothing
            Pbx.Refresh()
            Dim Ycor As Integer
            ' There are 85 frames, with the image drawn from y=-84 down to 0, so it slides in from
            ' above. The value 84 matches the cell size.
            For Ycor = -84 To 0                'move down
                Using g As Graphics = Pbx.CreateGraphics()
                    g.DrawImage(BmpBuff, 0, Ycor, 84, 84)
                End Using
                Thread.Sleep(2)
            Next
            ' Giving the image back to the PictureBox makes the final picture persist across
            ' repaints.
            Pbx.Image = BmpBuff
            Pbx.Refresh()
        ElseIf Animazione3ToolStrip.Checked = True Then 'Animazzione 3 Zumm #################################################################################
            Dim BmpBuff As Bitmap = Pbx.Image
            Pbx.Image = Nothing
            Pbx.Refresh()
            Dim dimensione As Integer
            Dim SpostamentoXY As Integer
            ' The zoom grows from 0 to 84 px, kept centred by an offset of 42 - size\2 using
            ' integer division. At size 30 the offset is 27, so the image covers 27 to 57 around
            ' centre 42.
            For dimensione = 0 To 84
                Using g As Graphics = Pbx.CreateGraphics
                    SpostamentoXY = 42 - (dimensione \ 2)
                    g.DrawImage(BmpBuff, SpostamentoXY, SpostamentoXY, dimensione, dimensione)
                End Using
                Thread.Sleep(2)
            Next
            Pbx.Image = BmpBuff
            Pbx.Refresh()
        End If
    End Sub

#End Region

#Region "Visualizzazioni Immagini array Matrice su PbxC"
    '################## Funizoni per Mostrare le Immagini Rpresentate dalla matrice come immagine
    Sub Visualizza_Immagine_Celle2048(ByRef Matr2048(,) As Integer)
        ' idxN stays 0 when no non-empty cell matches Indx_Nuovo_Val. Mat4x4Pict_2048(0) is
        ' Nothing, so Animazione_Pbx then returns at its null check.
        Dim idxN As Integer  ' Voglio animare solo l'imagine Nuova 
        ' Each cell's Tag is compared with all sixteen "X-Y" matrix coordinates, which is 256
        ' string comparisons per redraw. X is the row and Y the column, as in the tags.
        For i = 1 To 16
            Dim Valore As String = ""
            Valore = Mat4x4Pict_2048(i).Tag
            For X = 1 To 4
                For Y = 1 To 4
                    Dim CntCmpFrm As String = (X & "-" & Y)
                    If CntCmpFrm = Valore Then
                        ' A matrix value of 1 means an empty cell.
                        If Matr2048(X, Y) = 1 Then
                            Mat4x4Pict_2048(i).Image = Nothing
                        Else
                            ' The image index is log2(value)-1: 2 gives 0, 2048 gives 10 and 65536
                            ' gives 15. CInt rounds to nearest, so a floating result such as
                            ' 2.9999999 still gives 3.
                            Mat4x4Pict_2048(i).Image = ImageList1.Images(CInt(Math.Log(Matr2048(X, Y), 2)) - 1)
                            ' Only a non-empty cell can become the one to animate.
                            If CntCmpFrm = Indx_Nuovo_Val Then idxN = i
                        End If
                    End If
                Next
            Next
        Next
        ' PictureBox1 shows the highest tile reached, with the same index rule. It is skipped
        ' while the maximum is 1 or less.
        If Max_Potenza_Raggiunta > 1 Then PictureBox1.BackgroundImage = ImageList1.Images(CInt(Math.Log(Max_Potenza_Raggiunta, 2)) - 1)
        If Animazione_On Then Animazione_Pbx(Mat4x4Pict_2048(idxN))

        ' The repaint finishes before the record check and the replay write.
        Me.Refresh()
        ' Record checks and replay recording happen only while a game is running.
        If Stato_eventi = 1 Then
            Controlla_Punteggio()
            If Registra_Partita = True Then Salva_Sequenza(Indx_Nuovo_Val)
        End If
    End Sub
#End Region


    '################ VISUALIZZAZIONI SET DIVERSE DI IMMAGINI O EFFETTI
#Region "PER TOOLSTRIPS MENU VARI "

    ''#########################################################################################################################################################
    Private Sub Crea_Simboli(ByVal TipoSimboli As Short)
        ' Rebuilds ImageList1 as sixteen 84x84 images, where index k stands for 2^(k+1) as
        ' Visualizza_Immagine_Celle2048 expects. Any TipoSimboli other than 1 to 8 leaves the list
        ' empty after Clear.
        Dim bm As Bitmap = Nothing
        ImageList1.Images.Clear()
        If TipoSimboli = 1 Then
            Dim ColorePiastra As SolidBrush = New SolidBrush(Color.Transparent)
            ' The text brush for each tile is picked by the same index as the TabColori rows,
            ' sixteen entries in all.
            Dim ColoreCaratteri As New List(Of Brush)
            ColoreCaratteri.Add(Brushes.Black) ' 2 
            ColoreCaratteri.Add(Brushes.Black) ' 4 
            ColoreCaratteri.Add(Brushes.White) ' 8 
            ColoreCaratteri.Add(Brushes.DarkRed) ' 16 
            ColoreCaratteri.Add(Brushes.Blue) ' 32 
            ColoreCaratteri.Add(Brushes.Yellow) ' 64 
            ColoreCaratteri.Add(Brushes.Blue) ' 128 
            ColoreCaratteri.Add(Brushes.Black) ' 256 
            ColoreCaratteri.Add(Brushes.White) ' 512 
            ColoreCaratteri.Add(Brushes.LimeGreen) ' 1024 
            ColoreCaratteri.Add(Brushes.White) ' 2048 
            ColoreCaratteri.Add(Brushes.DarkRed) ' 4096 
            ColoreCaratteri.Add(Brushes.Red) ' 8192 
            ColoreCaratteri.Add(Brushes.Yellow) ' > 16384
            ColoreCaratteri.Add(Brushes.White) ' > 32768
            ColoreCaratteri.Add(Brushes.DarkGoldenrod) ' > 65536
            ' Each row holds the number drawn as text, followed by the red, green and blue of the
            ' disc.
            Dim TabColori(,) As Integer = {{2, 14, 209, 69}, {4, 255, 127, 39}, {8, 185, 122, 86}, {16, 0, 168, 243}, {32, 225, 184, 44}, {64, 0, 53, 243}, {128, 255, 242, 0}, {256, 196, 255, 14}, {512, 160, 13, 234}, {1024, 155, 112, 77}, {2048, 230, 17, 81}, {4096, 181, 181, 223}, {8192, 91, 92, 67}, {16384, 60, 60, 40}, {32768, 40, 40, 10}, {65536, 0, 0, 0}}
            For ind = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Dim Numero As String = TabColori(ind, 0).ToString
                    ColorePiastra = New SolidBrush(Color.FromArgb(255, TabColori(ind, 1), TabColori(ind, 2), TabColori(ind, 3)))
                    g.Clear(Color.Snow)
                    ' The 111 px circle is centred near 41.5 with a radius of about 55. The
                    ' corners are about 58.7 px from the centre, so they stay Snow and the tile
                    ' looks rounded.
                    g.FillEllipse(ColorePiastra, -14, -14, 111, 111)
                    ' A new brush is made and disposed on each pass, replacing the Transparent one
                    ' created above.
                    ColorePiastra.Dispose()
                    ' Font size and x offset shrink as the digit count grows: one digit at x 26,
                    ' two at 18, three at 8, four at 22 pt and five at 19 pt.
                    If ind < 2 Then
                        Using Carattere As Font = New Font("Arial", 26, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(26, 22))
                        End Using
                    ElseIf ind = 2 Then
                        Using Carattere As Font = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(26, 22))
                        End Using
                    ElseIf ind > 2 And ind < 6 Then
                        Using Carattere As Font = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(18, 22))
                        End Using
                    ElseIf ind > 5 And ind < 9 Then
                        Using Carattere As Font = New Font("Arial", 26, FontStyle.Regular)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(8, 22))
                        End Using
                    ElseIf ind > 8 And ind < 13 Then
                        Using Carattere As Font = New Font("Arial", 22, FontStyle.Regular)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(5, 26))
                        End Using
                    ElseIf ind > 12 Then
                        Using Carattere As Font = New Font("Arial", 19, FontStyle.Regular)
                            g.DrawString(Numero, Carattere, ColoreCaratteri(ind), New PointF(3, 28))
                        End Using
                    End If
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.Snow
            PictureBox1.BackColor = Color.Silver
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 2 Then ' ####################################### ALTRE IMMAGINI ##################################################################
            Dim ColorePiastra As SolidBrush = New SolidBrush(Color.Transparent)
            ' Same row layout as set 1, but drawn as a 76 px square inset 4 px. A new Bitmap
            ' starts transparent, so a transparent border is left around the square.
            Dim TabColori(,) As Integer = {{2, 245, 245, 245}, {4, 245, 245, 220}, {8, 242, 177, 121}, {16, 245, 149, 99}, {32, 245, 124, 97}, {64, 255, 10, 10}, {128, 250, 220, 90}, {256, 240, 225, 80}, {512, 235, 200, 0}, {1024, 230, 190, 0}, {2048, 220, 160, 0}, {4096, 0, 0, 0}, {8192, 0, 0, 0}, {16384, 0, 0, 0}, {32768, 0, 0, 0}, {65536, 0, 0, 0}}
            For ind = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Dim Numero As String = TabColori(ind, 0).ToString
                    ColorePiastra = New SolidBrush(Color.FromArgb(255, TabColori(ind, 1), TabColori(ind, 2), TabColori(ind, 3)))
                    g.FillRectangle(ColorePiastra, 4, 4, 76, 76)
                    ColorePiastra.Dispose()
                    ' The first three tiles (2, 4, 8) get dark text, and the rest get white text
                    ' sized by digit count.
                    If ind < 3 Then
                        Using Carattere As Font = New Font("Arial", 32, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, Brushes.DarkSlateGray, New PointF(24, 20))
                        End Using
                    ElseIf ind < 6 And ind > 2 Then
                        Using Carattere As Font = New Font("Arial", 32, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, Brushes.White, New PointF(12, 20))
                        End Using
                    ElseIf ind < 9 And ind > 5 Then
                        Using Carattere As Font = New Font("Arial", 28, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, Brushes.White, New PointF(6, 22))
                        End Using
                    ElseIf ind < 13 And ind > 8 Then
                        Using Carattere As Font = New Font("Arial", 22, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, Brushes.White, New PointF(5, 26))
                        End Using
                    ElseIf ind > 12 Then
                        Using Carattere As Font = New Font("Arial", 18, FontStyle.Bold)
                            g.DrawString(Numero, Carattere, Brushes.White, New PointF(5, 28))
                        End Using
                    End If
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.Gray
            PictureBox1.BackColor = Color.Gray
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 3 Then ' ################################################## POLIGONO REGOLARE ###################################################################
            Dim ColoreSfondo As SolidBrush = New SolidBrush(Color.FromArgb(255, 220, 220, 220))
            Dim ColoreVariabile As SolidBrush = New SolidBrush(Color.FromArgb(255, 40, 40, 40))
            For x = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    Dim Numero As String = Math.Pow(2, x + 1)
                    ' The fill colour brightens with the index: x=0 is black and x=15 is
                    ' (150,150,255).
                    ColoreVariabile = New SolidBrush(Color.FromArgb(255, 10 * x, x * 10, 17 * x))
                    g.FillRectangle(ColoreSfondo, 0, 0, 84, 84)
                    ' Tile 2 gets 3 sides with a 28 px side, and each step adds a side and takes 1
                    ' px off, so 65536 is an 18-sided polygon with 13 px sides. The centre is
                    ' (42,41).
                    Poligono_Regolare(g, ColoreVariabile, 28 - x, x + 3, 42, 41, 0, True)
                    ColoreVariabile.Dispose()
                    ' Numbers are drawn only from x=9 (1024) upward, so smaller tiles show just
                    ' the shape.
                    If x < 13 And x > 8 Then
                        Using Carattere As Font = New Font("Arial", 22, FontStyle.Bold)
                            g.DrawString(Math.Pow(2, x + 1), Carattere, Brushes.White, New PointF(5, 26))
                        End Using
                    ElseIf x > 12 Then
                        Using Carattere As Font = New Font("Arial", 19, FontStyle.Bold)
                            g.DrawString(Math.Pow(2, x + 1), Carattere, Brushes.Black, New PointF(3, 28))
                        End Using
                    End If
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.IndianRed
            PictureBox1.BackColor = Color.DarkKhaki
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 4 Then ' ############################################### RETTANGOLO ##########################################################################
            Dim ColoreSfondo As SolidBrush = New SolidBrush(Color.Blue)
            Dim ColoreVariabile As SolidBrush = New SolidBrush(Color.Yellow)
            For x = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.FillRectangle(ColoreSfondo, 0, 0, 84, 84)
                    ' The yellow bar's top is at 75-5x. Tile 2 gets a 9 px strip at the bottom,
                    ' and 65536 starts at 0 and fills the tile, with the overflow clipped.
                    g.FillRectangle(ColoreVariabile, 0, 75 - x * 5, 84, 84)
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.Coral
            PictureBox1.BackColor = Color.Brown
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 5 Then ' ############# DAI FILE RISORSE MENU IMMAGINI https://www.rw-designer.com/search?name=cake ###############################################
            For x = 0 To 15
                ' Copies the first sixteen images in order, so ImageList2 must hold at least
                ' sixteen.
                ImageList1.Images.Add(ImageList2.Images(x))
            Next
            Panel1.BackColor = Color.Brown
            PictureBox1.BackColor = Color.Brown
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 6 Then ' ############################################### DAI FILE RISORSE ImageList3 ##########################################################################
            For x = 0 To 15
                ImageList1.Images.Add(ImageList3.Images(x))
            Next
            Panel1.BackColor = Color.DarkGreen
            PictureBox1.BackColor = Color.DarkGreen
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 7 Then ' ############################################### LETTERE ROMANE GRANDI ##########################################################################
            ' The leading spaces centre the numerals roughly, since drawing starts at a fixed x.
            Dim Ext() As String = {"    I", "   II", "  III", "  IV", "   V", "   VI", "  VII", " VIII", "  IX", "   X", "  XI", "  XII", " XIII", " XIV", "  XV", " XVI"}
            For x = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    g.FillRectangle(Brushes.Navy, 0, 0, 84, 84)
                    Using Carattere As Font = New Font("Georgia", 22, FontStyle.Regular)
                        g.DrawString(Ext(x), Carattere, Brushes.Red, New PointF(5, 26))
                    End Using
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.Tomato
            PictureBox1.BackColor = Color.Navy
            ToolStrip_Checked(TipoGrafica)
        ElseIf TipoSimboli = 8 Then ' ############################################### LETTERE Alfabeto ##########################################################################
            Dim Ext() As String = {"   A", "   B", "   C", "   D", "   E", "   F", "   G", "   H", "   I", "   J", "   K", "   L", "   M", "   N", "   O", "   P"}
            For x = 0 To 15
                bm = New Bitmap(84, 84)
                Using g = Graphics.FromImage(bm)
                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    g.FillRectangle(Brushes.Navy, 0, 0, 84, 84)
                    Using Carattere As Font = New Font("Georgia", 32, FontStyle.Regular)
                        g.DrawString(Ext(x), Carattere, Brushes.Red, New PointF(-10, 16))
                    End Using
                End Using
                ImageList1.Images.Add(bm)
            Next
            Panel1.BackColor = Color.Tomato
            PictureBox1.BackColor = Color.Navy
            ToolStrip_Checked(TipoGrafica)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clears all eight set options and then checks the one for TS. A value outside 1 to 8 leaves
    ''' none checked.
    ''' </summary>
    Sub ToolStrip_Checked(ByRef TS As Short)
        ImmaginiSet1ToolStrip.Checked = False
        ImmaginiSet2ToolStrip.Checked = False
        ImmaginiSet3ToolStrip.Checked = False
        ImmaginiSet4ToolStrip.Checked = False
        ImmaginiSet5ToolStrip.Checked = False
        ImmaginiSet6ToolStrip.Checked = False
        ImmaginiSet7ToolStrip.Checked = False
        ImmaginiSet8ToolStrip.Checked = False
        Select Case TS
            Case 1
                ImmaginiSet1ToolStrip.Checked = True
            Case 2
                ImmaginiSet2ToolStrip.Checked = True
            Case 3
                ImmaginiSet3ToolStrip.Checked = True
            Case 4
                ImmaginiSet4ToolStrip.Checked = True
            Case 5
                ImmaginiSet5ToolStrip.Checked = True
            Case 6
                ImmaginiSet6ToolStrip.Checked = True
            Case 7
                ImmaginiSet7ToolStrip.Checked = True
            Case 8
                ImmaginiSet8ToolStrip.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Shows the sixteen images in index order across cells 1 to 16, so the current set can be
    ''' previewed.
    ''' </summary>
    Private Sub VisualizzaTest_Immagini()
        For x = 0 To 15
            Mat4x4Pict_2048(1 + x).Image = Nothing
        Next
        For x = 0 To 15
            Mat4x4Pict_2048(1 + x).Image = ImageList1.Images(x)
        Next
    End Sub
    Private Sub printmatrice(ByRef Matr2048(,) As Integer)
        For x = 1 To 4
        Next
    End Sub


    ''' <summary>
    ''' Draws a regular polygon of NumeroLati sides of length MisuraLato around (XCentro, YCentro).
    ''' Vertices sit at angles k*2π/n measured clockwise from straight up, since x uses sin and y
    ''' subtracts cos.
    ''' </summary>
    Private Sub Poligono_Regolare(ByVal gR As Graphics, ByVal Solido As Brush, ByVal MisuraLato As Single, ByVal NumeroLati As Single, ByVal XCentro As Single, ByVal YCentro As Single, ByVal GradiRotazione As Single, ByVal Pieno As Boolean)
        ' CreatoreFunzioneRiutilizzabile PoligonoRegolareDisegnatore
        Dim Rotazione As Single = GradiRotazione * Math.PI / 180
        Dim Delta As Single = (2 * Math.PI) / NumeroLati
        ' The arrays take NumeroLati+1 slots, but the loops below use only the first NumeroLati.
        Dim ArrayVertici(NumeroLati) As Single
        For w As Int16 = 0 To NumeroLati
            ArrayVertici(w) = Delta * (w)
        Next
        ' The circumradius comes from the apothem s/(2·tan(π/n)) and half a side. For n=4 and s=10
        ' the apothem is 5 and the radius is √50 ≈ 7.07.
        Dim Diagonale As Single = Math.Sqrt(((CSng(0.5 / Math.Tan(Math.PI / NumeroLati)) * MisuraLato) ^ 2) + (((MisuraLato / 2) ^ 2)))

        Dim ArrayX(NumeroLati) As Single
        Dim ArrayY(NumeroLati) As Single

        Dim X As Int16
        For X = 0 To NumeroLati - 1
            ArrayX(X) = XCentro + Diagonale * Math.Sin(ArrayVertici(X) + Rotazione)
            ArrayY(X) = YCentro - (Diagonale * Math.Cos(ArrayVertici(X) + Rotazione))
        Next
        ' IniziaDisegno
        Dim Poligono As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        Dim K As Int16
        ' Only n-1 edges are added here, and CloseFigure supplies the last edge back to vertex 0.
        For K = 0 To NumeroLati - 2
            Poligono.AddLine(ArrayX(K), ArrayY(K), ArrayX(K + 1), ArrayY(K + 1))
        Next
        Poligono.CloseFigure()
        If Pieno Then
            gR.FillPath(Solido, Poligono)
        Else
            ' The outline uses a 1 px pen built from the brush.
            Dim Penna As Pen = New Pen(Solido)
            gR.DrawPath(Penna, Poligono)
        End If
    End Sub


#Region "Salvataggio REPLY Partita"
    ''' <summary>
    ''' Appends one line per call to a file named after the player and the game's start time, so
    ''' every move of one game goes to the same file.
    ''' </summary>
    Private Sub Salva_Sequenza(ByVal cAni As String)
        Dim Ora As String = Partenza.ToString
        ' Spaces become "_", and colons and slashes are removed from Partenza's text, which
        ' depends on the current culture's date format.
        Ora = Ora.Replace(" ", "_").Trim
        Ora = Ora.Replace(":", "").Trim
        Ora = Ora.Replace("/", "").Trim
        Dim Writer As StreamWriter
        Dim Str_Linea As String = ""
        ' Matrice4x4 is written row by row, each of its sixteen values followed by ";". The line
        ' ends with the current time, the new tile's "row-column" key and the score, as in
        ' "2;1;…;4;<time>;2-3;120".
        For y = 1 To 4
            For x = 1 To 4
                Str_Linea += Matrice4x4(y, x) & ";"
            Next
        Next
        ' Characters that a file name can't hold, "\" and "/" among them, become "_", so the file
        ' stays in Risorse\Replay.
        Dim Nome_File As String = Giocatore
        For Each Carattere As Char In IO.Path.GetInvalidFileNameChars.Concat("\")
            Nome_File = Nome_File.Replace(Carattere, "_"c)
        Next
        ' The True argument opens the file for appending and creates it if it is not there.
        Writer = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\Risorse\Replay\" & Nome_File & "_" & Ora & ".txt", True)
        Writer.WriteLine(Str_Linea & DateTime.Now.ToString & ";" & cAni & ";" & Punteggio)
        Writer.Close()
        Writer.Dispose()
    End Sub


#End Region
End Class
