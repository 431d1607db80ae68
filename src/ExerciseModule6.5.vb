' Builds four picture-reduction exercises that share one pattern. Each shows the same image twice,
' at x 20 and x 300, on matching grids of 18-pixel squares. It then passes att_ingr_im_ok the
' height and width the right-hand copy must shrink to, which are the full size divided by a
' factor. Within each routine the order is fixed: memorizza is read, and only on "inizio" does
' setup run: scarica_es, the instruction text through p_cons8, the images through p_im, the grids,
' and finally the target sizes. The full size is squares × 18, so the targets are always a whole
' number of squares.
Imports System.CodeDom.Compiler
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic

Partial Module ExerciseModule6
#Region "cap_03 sotto_cap_03"

    ''' <summary>
    ''' Halving exercise on a 12 × 8 square figure. Nothing runs unless CurrentExercise is 1.
    ''' </summary>
    Private Sub esercizio05()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The two memorizza calls differ only in which optional argument is set to
                        ' True. Only the first result, risposta, decides below whether the screen
                        ' is built.
                        Dim risposta As Object = memorizza(,,,,,,,,,,, True)
                        Dim risposta2 As Object = memorizza(,,,,,,,,,,,,, True)
                        ' The setup block runs only when memorizza reports "inizio". With any
                        ' other answer, sub-exercise 1 does nothing here.
                        If risposta = "inizio" Then
                            Game.scarica_es()
                            Dim testo As Object = "Riduci(rimpicciolisci) la figura di destra finché le sue dimensioni(altezza e lunghezza) diventano la metà di quelle della figura di sinistra. Per modificare la figura leggere le spiegazioni a fianco."
                            'spiegazione a fianco
                            Dim spiegaz As Object = spieg_ingr_sh_ok
                            Dim col_fr As Object = 110
                            Dim lar_col As Object = 12
                            Dim sp_col As Object = 10
                            Dim n_col As Object = 2
                            Dim salta_r As Object = True
                            Dim colrettangolo As Object = 2
                            ' Lays out the instruction text through p_cons8 with the column values
                            ' above and the shared spieg_ingr_sh_ok explanation. The same settings
                            ' recur in every routine.
                            p_cons8(testo, col_fr, lar_col, sp_col, n_col, salta_r, spiegaz, colrettangolo)
                            Dim l_canna As Object = 12
                            Dim h_canna As Object = 8
                            Dim num_div As Object = 2
                            Dim quadretto As Object = 18
                            ' Width 18 × 12 = 216 and height 18 × 8 = 144 pixels. The top is 410 −
                            ' 144 = 266, so the bottom edge of both pictures sits at 410, the
                            ' value later passed to p_reticolo3.
                            Dim lunghezza As Object = quadretto * l_canna
                            Dim altezza As Object = quadretto * h_canna
                            Dim x_matita As Object = 20
                            Dim y_matita As Object = 410 - altezza
                            Dim pos As Object = 300

                            ' The x array holds the two positions, left and right, and the y array
                            ' repeats the same top for both. Height, width and image are given
                            ' once, so the two copies start out identical.
                            p_im(New Object() {altezza}, New Object() {lunghezza}, New Object() {x_matita, pos}, New Object() {y_matita, y_matita}, New Image() {ImageFormFive.PictureBox29.Image}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer() {1})
                            ' Draws one grid per picture, each starting at that picture's x and at
                            ' 410, with cells the size of one square.
                            p_reticolo3(x_matita, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            p_reticolo3(pos, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            ' Expected result is 144/2 = 72 high and 216/2 = 108 wide, that is 4 ×
                            ' 6 squares. The division goes through Object values, so the targets
                            ' arrive as Double.
                            att_ingr_im_ok(2, altezza / num_div, lunghezza / num_div, 6, True)
                        End If
                    ' For any later sub-exercise, att_ingr_im_ok is called again with every
                    ' argument zero, and 0 replaces True as the last argument.
                    Case Is > 1
                        att_ingr_im_ok(0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Reduction to one third of a 12 × 12 square figure, using PictureBox30's image.
    ''' </summary>
    Private Sub esercizio06()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim risposta As Object = memorizza(,,,,,,,,,,, True)
                        Dim risposta2 As Object = memorizza(,,,,,,,,,,,,, True)
                        If risposta = "inizio" Then
                            Game.scarica_es()
                            Dim testo As Object = "Riduci(rimpicciolisci) la figura di destra finché diventa un terzo di quella di sinistra."
                            'spiegazione a fianco
                            Dim spiegaz As Object = spieg_ingr_sh_ok
                            Dim col_fr As Object = 110
                            Dim lar_col As Object = 12
                            Dim sp_col As Object = 10
                            Dim n_col As Object = 2
                            Dim salta_r As Object = True
                            Dim colrettangolo As Object = 2
                            p_cons8(testo, col_fr, lar_col, sp_col, n_col, salta_r, spiegaz, colrettangolo)
                            Dim l_canna As Object = 12
                            Dim h_canna As Object = 12
                            Dim num_div As Object = 3
                            Dim quadretto As Object = 18
                            Dim lunghezza As Object = quadretto * l_canna
                            Dim altezza As Object = quadretto * h_canna
                            Dim x_matita As Object = 20
                            ' 216 × 216 pixels with the top at 410 − 216 = 194. The target is
                            ' 216/3 = 72 on each side, or 4 squares.
                            Dim y_matita As Object = 410 - altezza
                            Dim pos As Object = 300

                            p_im(New Object() {altezza}, New Object() {lunghezza}, New Object() {x_matita, pos}, New Object() {y_matita, y_matita}, New Image() {ImageFormFive.PictureBox30.Image}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer() {1})

                            ' Both picture slots get a transparent background before the grids are
                            ' drawn. esercizio05 leaves out this step.
                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent
                            p_reticolo3(x_matita, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            p_reticolo3(pos, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            att_ingr_im_ok(2, altezza / num_div, lunghezza / num_div, 6, True)
                        End If
                    Case Is > 1
                        att_ingr_im_ok(0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Reduction to one seventh of a 14 × 14 square figure, using PictureBox31's image.
    ''' </summary>
    Private Sub esercizio07()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim risposta As Object = memorizza(,,,,,,,,,,, True)
                        Dim risposta2 As Object = memorizza(,,,,,,,,,,,,, True)
                        If risposta = "inizio" Then
                            Game.scarica_es()
                            Dim testo As Object = "Riduci la figura a un settimo, cioè, il lato di base, che è 14 quadretti, dovrà diventare di 2 quadretti(14:7)."
                            'spiegazione a fianco
                            Dim spiegaz As Object = spieg_ingr_sh_ok
                            Dim col_fr As Object = 110
                            Dim lar_col As Object = 12
                            Dim sp_col As Object = 10
                            Dim n_col As Object = 2
                            Dim salta_r As Object = True
                            Dim colrettangolo As Object = 2
                            p_cons8(testo, col_fr, lar_col, sp_col, n_col, salta_r, spiegaz, colrettangolo)
                            Dim l_canna As Object = 14
                            Dim h_canna As Object = 14
                            Dim num_div As Object = 7
                            Dim quadretto As Object = 18
                            ' 18 × 14 = 252 pixels each way, so the top is 410 − 252 = 158. The
                            ' figure fills exactly the 14 squares passed as grid counts.
                            Dim lunghezza As Object = quadretto * l_canna
                            Dim altezza As Object = quadretto * h_canna
                            Dim x_matita As Object = 20
                            Dim y_matita As Object = 410 - altezza
                            Dim pos As Object = 300

                            p_im(New Object() {altezza}, New Object() {lunghezza}, New Object() {x_matita, pos}, New Object() {y_matita, y_matita}, New Image() {ImageFormFive.PictureBox31.Image}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer() {1})

                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent
                            p_reticolo3(x_matita, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            p_reticolo3(pos, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)

                            ' Target 252/7 = 36 pixels each way, which is the 2 squares (14:7)
                            ' named in the instruction text.
                            att_ingr_im_ok(2, altezza / num_div, lunghezza / num_div, 6, True)
                        End If
                    Case Is > 1
                        att_ingr_im_ok(0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Scale 1:5 exercise on a 10 × 5 square figure. It reuses PictureBox29's image from
    ''' esercizio05 but at a different size.
    ''' </summary>
    Private Sub esercizio08()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim risposta As Object = memorizza(,,,,,,,,,,, True)
                        Dim risposta2 As Object = memorizza(,,,,,,,,,,,,, True)
                        If risposta = "inizio" Then
                            Game.scarica_es()
                            Dim testo As Object = "Se una figura è rimpicciolita di 3 volte si dice che essa è la rappresentazione in SCALA 1 a 3 della figura originaria; così se è rimpicciolita di 5 volte si dirà che è la rappresentazione in scala 1 a 5 ecc. Nel riquadro di destra rappresenta la figura del riquadro di sinistra in SCALA 1 a 5 (cioè rimpicciolita a un quinto)."
                            'spiegazione a fianco
                            Dim spiegaz As Object = spieg_ingr_sh_ok
                            Dim col_fr As Object = 110
                            Dim lar_col As Object = 12
                            Dim sp_col As Object = 10
                            Dim n_col As Object = 2
                            Dim salta_r As Object = True
                            Dim colrettangolo As Object = 2
                            p_cons8(testo, col_fr, lar_col, sp_col, n_col, salta_r, spiegaz, colrettangolo)
                            Dim l_canna As Object = 10
                            Dim h_canna As Object = 5
                            Dim num_div As Object = 5
                            Dim quadretto As Object = 18
                            ' 180 wide and 90 high, with the top at 410 − 90 = 320.
                            Dim lunghezza As Object = quadretto * l_canna
                            Dim altezza As Object = quadretto * h_canna
                            Dim x_matita As Object = 20
                            Dim y_matita As Object = 410 - altezza
                            Dim pos As Object = 300

                            p_im(New Object() {altezza}, New Object() {lunghezza}, New Object() {x_matita, pos}, New Object() {y_matita, y_matita}, New Image() {ImageFormFive.PictureBox29.Image}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer() {1})

                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent
                            p_reticolo3(x_matita, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)
                            p_reticolo3(pos, 410, quadretto, quadretto, 14, 14, Color.Black, Brushes.Black, 8, 1)

                            ' Target 90/5 = 18 high and 180/5 = 36 wide, that is 1 × 2 squares, as
                            ' scale 1 to 5 requires.
                            att_ingr_im_ok(2, altezza / num_div, lunghezza / num_div, 6, True)
                        End If
                    ' Same all-zero call as in the other routines for sub-exercises after the
                    ' first.
                    Case Is > 1
                        att_ingr_im_ok(0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub


#End Region


End Module
