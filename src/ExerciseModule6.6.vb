' Sets up four scale-reduction drawing exercises (9 to 12) and the entry points that start,
' restart and route between exercises. Each exercise routine shows one figure image beside two
' equal grids, then calls att_ingr_im_ok with the pixel size the reduced copy must have. The grid
' square size is 18 pixels, and the figure's size in squares is divided by the scale ratio.
' prep_int resets the shared counters (esercx, ult_eserc, CurrentExercise, sotto_es) to the first
' exercise. ritorno reads esercx to update the remaining count and run the matching routine, and
' inizio either prepares the screen or reloads the current exercise through ritorno.
Partial Module ExerciseModule6

    ''' <summary>
    ''' Scale 1:2 exercise on a 14 by 6 square figure taken from PictureBox32; setup only happens
    ''' when CurrentExercise and sotto_es are both 1.
    ''' </summary>
    Private Sub esercizio09()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The comment states memorizza returns "inizio" on the first run, so the
                        ' drawing block below is done once, not on every call.
                        Dim test = Game.memorizza(, , , , , , , , , , , True) '    test = "inizio" alla prima esecuz.
                        Dim test1 = Game.memorizza(, , , , , , , , , , , , , True)
                        If test = "inizio" Then
                            Game.scarica_es()

                            p_cons8("Rappresenta la figura in scala 1 a 2 (attenzione, la figura è lunga 14 quadretti, quindi dovrà diventare 7 quadr.).", 110, 12, 10, 2, True, spieg_ingr_sh_ok, 2)

                            ' Figure size in squares, scale ratio, and q as the pixel side of one
                            ' square, which is also passed to both grids as cell width and height.
                            Dim base = 14
                            Dim alt = 6
                            Dim rapp_ridu = 2
                            Dim q = 18

                            ' Pixel size: 18 × 14 = 252 wide, 18 × 6 = 108 high; a_s_y = 410 − 108
                            ' = 302, so the figure's extent ends at 410, the coordinate both grids
                            ' also receive.
                            Dim lat1 = q * base
                            Dim lat2 = q * alt
                            Dim a_s_x = 20
                            Dim a_s_y = 410 - lat2

                            ' 300 is the same horizontal start given to the second grid, so the
                            ' second position in p_im lines up with the answer grid.
                            Dim dim_t = 300

                            '     p_im(lat_y, lat_x, a_sx_y, a_sx_x, imm, s_mod, s_size)
                            p_im({lat2}, {lat1}, {a_s_x, dim_t}, {a_s_y, a_s_y}, {ImageFormFive.PictureBox32.Image}, {PictureBoxSizeMode.StretchImage}, {1})

                            ' Both picture entries get a transparent background so what lies
                            ' behind them shows through.
                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent

                            '      p_reticolo3(a_sx_y, a_sx_x, d_x_q, d_y_q, div_x, div_y, col_retic, col_tratt, spess_tratt, tipo_disegno)
                            p_reticolo3(20, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' reticolo originale
                            ' Both grids are 14 by 14 squares of 18 pixels (252 a side), at 20 for
                            ' the original and 300 for the answer, whatever the figure's own size.
                            p_reticolo3(300, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' im reticolo ingrand.

                            ' attiva_disegno.att_ingr_im_ok(numero, lat_y_fina, lat_x_fin, spess_tratt, cancel)

                            Dim lat_x_fin = lat1 / rapp_ridu
                            ' Target size: 252 / 2 = 126 wide and 108 / 2 = 54 high, i.e. 7 by 3
                            ' squares; VB's / gives a Double, so a ratio not dividing the size
                            ' evenly would yield fractions.
                            Dim lat_y_fin = lat2 / rapp_ridu

                            ' Arguments follow the signature above: number 2, target height,
                            ' target width, line thickness 6, and True in the last slot.
                            att_ingr_im_ok(2, lat_y_fin, lat_x_fin, 6, True)


                        End If

                    ' Later sub-steps call the same routine with every argument 0, including the
                    ' last slot that setup sets to True.
                    Case > 1

                        att_ingr_im_ok(0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Same flow as esercizio09 at scale 1:4, with a 12 by 12 figure from PictureBox33.
    ''' </summary>
    Private Sub esercizio10()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim test = Game.memorizza(, , , , , , , , , , , True) '    test = "inizio" alla prima esecuz.
                        Dim test1 = Game.memorizza(, , , , , , , , , , , , , True)
                        If test = "inizio" Then
                            Game.scarica_es()

                            p_cons8("Rappresenta la figura in scala 1 a 4.", 110, 12, 10, 2, True, spieg_ingr_sh_ok, 2)

                            Dim base = 12
                            Dim alt = 12
                            Dim rapp_ridu = 4
                            Dim q = 18

                            Dim lat1 = q * base
                            ' 18 × 12 = 216 pixels each way; a_s_y = 410 − 216 = 194.
                            Dim lat2 = q * alt
                            Dim a_s_x = 20
                            Dim a_s_y = 410 - lat2

                            Dim dim_t = 300

                            '     p_im(lat_y, lat_x, a_sx_y, a_sx_x, imm, s_mod, s_size)
                            p_im({lat2}, {lat1}, {a_s_x, dim_t}, {a_s_y, a_s_y}, {ImageFormFive.PictureBox33.Image}, {PictureBoxSizeMode.StretchImage}, {1})

                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent

                            '      p_reticolo3(a_sx_y, a_sx_x, d_x_q, d_y_q, div_x, div_y, col_retic, col_tratt, spess_tratt, tipo_disegno)
                            p_reticolo3(20, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' reticolo originale
                            p_reticolo3(300, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' im reticolo ingrand.

                            ' attiva_disegno.att_ingr_im_ok(numero, lat_y_fina, lat_x_fin, spess_tratt, cancel)

                            Dim lat_x_fin = lat1 / rapp_ridu
                            ' 216 / 4 = 54 pixels each way, i.e. 3 by 3 squares.
                            Dim lat_y_fin = lat2 / rapp_ridu

                            att_ingr_im_ok(2, lat_y_fin, lat_x_fin, 6, True)


                        End If

                    Case > 1

                        att_ingr_im_ok(0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Same flow as esercizio09 at scale 1:2, with a 14 by 4 figure from PictureBox34.
    ''' </summary>
    Private Sub esercizio11()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim test = Game.memorizza(, , , , , , , , , , , True) '    test = "inizio" alla prima esecuz.
                        Dim test1 = Game.memorizza(, , , , , , , , , , , , , True)
                        If test = "inizio" Then
                            Game.scarica_es()

                            p_cons8("Rappresenta la figura in scala 1 a 2.", 110, 12, 10, 2, True, spieg_ingr_sh_ok, 2)

                            Dim base = 14
                            Dim alt = 4
                            Dim rapp_ridu = 2
                            Dim q = 18

                            Dim lat1 = q * base
                            ' 252 wide by 72 high; a_s_y = 410 − 72 = 338.
                            Dim lat2 = q * alt
                            Dim a_s_x = 20
                            Dim a_s_y = 410 - lat2

                            Dim dim_t = 300

                            '     p_im(lat_y, lat_x, a_sx_y, a_sx_x, imm, s_mod, s_size)
                            p_im({lat2}, {lat1}, {a_s_x, dim_t}, {a_s_y, a_s_y}, {ImageFormFive.PictureBox34.Image}, {PictureBoxSizeMode.StretchImage}, {1})

                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent

                            '      p_reticolo3(a_sx_y, a_sx_x, d_x_q, d_y_q, div_x, div_y, col_retic, col_tratt, spess_tratt, tipo_disegno)
                            p_reticolo3(20, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' reticolo originale
                            p_reticolo3(300, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' im reticolo ingrand.

                            ' attiva_disegno.att_ingr_im_ok(numero, lat_y_fina, lat_x_fin, spess_tratt, cancel)

                            Dim lat_x_fin = lat1 / rapp_ridu
                            ' 126 by 36 pixels, i.e. 7 by 2 squares.
                            Dim lat_y_fin = lat2 / rapp_ridu

                            att_ingr_im_ok(2, lat_y_fin, lat_x_fin, 6, True)


                        End If

                    Case > 1

                        att_ingr_im_ok(0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select
    End Sub


    ''' <summary>
    ''' Same flow as esercizio09 at scale 1:7, with a 14 by 7 figure from PictureBox35.
    ''' </summary>
    Private Sub esercizio12()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim test = Game.memorizza(, , , , , , , , , , , True) '    test = "inizio" alla prima esecuz.
                        Dim test1 = Game.memorizza(, , , , , , , , , , , , , True)
                        If test = "inizio" Then
                            Game.scarica_es()

                            p_cons8("Rappresenta la figura in scala 1 a 7.", 110, 12, 10, 2, True, spieg_ingr_sh_ok, 2)

                            Dim base = 14
                            Dim alt = 7
                            Dim rapp_ridu = 7
                            Dim q = 18

                            Dim lat1 = q * base
                            ' 252 wide by 126 high; a_s_y = 410 − 126 = 284.
                            Dim lat2 = q * alt
                            Dim a_s_x = 20
                            Dim a_s_y = 410 - lat2

                            Dim dim_t = 300

                            '     p_im(lat_y, lat_x, a_sx_y, a_sx_x, imm, s_mod, s_size)
                            p_im({lat2}, {lat1}, {a_s_x, dim_t}, {a_s_y, a_s_y}, {ImageFormFive.PictureBox35.Image}, {PictureBoxSizeMode.StretchImage}, {1})

                            pt(1).backcolor = Color.Transparent
                            pt(2).backcolor = Color.Transparent

                            '      p_reticolo3(a_sx_y, a_sx_x, d_x_q, d_y_q, div_x, div_y, col_retic, col_tratt, spess_tratt, tipo_disegno)
                            p_reticolo3(20, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' reticolo originale
                            p_reticolo3(300, 410, q, q, 14, 14, Color.Black, Brushes.Black, 8, 1) ' im reticolo ingrand.

                            ' attiva_disegno.att_ingr_im_ok(numero, lat_y_fina, lat_x_fin, spess_tratt, cancel)

                            Dim lat_x_fin = lat1 / rapp_ridu
                            ' 252 / 7 = 36 wide and 126 / 7 = 18 high, i.e. 2 by 1 squares.
                            Dim lat_y_fin = lat2 / rapp_ridu

                            att_ingr_im_ok(2, lat_y_fin, lat_x_fin, 6, True)


                        End If

                    Case > 1

                        att_ingr_im_ok(0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select
    End Sub

    '--------------------------------------------------------------------------
    Public Sub inizio()
        ' With the result panel hidden the screen is prepared; with it shown, n_intervento is
        ' zeroed, everything is unloaded, and the current exercise is rebuilt through ritorno.
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                n_intervento = 0
                Game.scarica_tutto()
                ritorno()
        End Select

    End Sub

    ''' <summary>
    ''' Resets progress to exercise 1 before the session starts; eserc(1) to eserc(4) get 10 and
    ''' eserc(5) to eserc(12) get 1.
    ''' </summary>
    Public Sub prep_int() ' chiamata da inizio procedura
        eserc(1) = 10
        eserc(2) = 10
        eserc(3) = 10
        eserc(4) = 10
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 1
        ' 12 matches the highest case in ritorno, so the counter starts at 12 − 1 = 11.
        ult_eserc = 12
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' Called last so it runs with every counter already reset.
        ScreenPreparer.prep_intervento()


    End Sub

    ''' <summary>
    ''' Public entry to the private dispatcher, for callers outside this module.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Remaining exercises after the current one, e.g. esercx 9 gives 12 − 9 = 3; the number is
        ' converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only values 1 to 12 run an exercise; any other esercx just updates the counter.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select

    End Sub

End Module
