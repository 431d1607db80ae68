' Drives a ten-step exercise on enlarging a pentagon by 3 on grids, choosing the step from
' CurrentExercise and then the sub-step from sotto_es. Steps 1 to 4 place five labelled points on
' a small grid, join them, outline the figure, then fill it and redraw grid and outline over the
' fill. Steps 5 to 8 repeat that sequence on a larger grid with every coordinate multiplied by 3.
' Steps 2 and 6 only show a prompt and draw nothing, so they depend on what steps 1 and 5 left on
' screen. Steps 9 and 10 ask which statements about the two figures are right.
Partial Module ExerciseModule6
    ''' <summary>
    ''' The outer Select picks the step from CurrentExercise and the inner one the sub-step from
    ''' sotto_es; a CurrentExercise outside 1 to 10 or a sotto_es below 1 matches no case and does
    ''' nothing.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza, called with every argument omitted
                        ' except the last True, returns "inizio"; any other result leaves the
                        ' screen as it is.
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Only step 1 calls scarica_es, and it does so before anything is
                                ' drawn.
                                scarica_es()

                                p_cons8("Rappresenta sul piano cartesiano(reticolo)i punti indicati dai cartellini azzurri e poi schiaccia 'Invio'.", 75, 12, 10, 2, True, spieg_punti_ret_ok1, 1)

                                ' Declared As Object because these variables are later reused to
                                ' hold arrays of label positions and point coordinates. The grid
                                ' starts at (20, 210) with 14 by 14 spacing and a 9 by 9 extent,
                                ' one more than the largest coordinate used, 8 for C. Step 4
                                ' redraws a grid with the same values, so change both together.
                                Dim sup_spost_x As Object = 20
                                Dim sup_spost_y As Object = 210
                                Dim sup_sup_spost8 = 14
                                Dim sup_sup_spost9 = 14
                                Dim sup_spost_x1 = 9
                                Dim sup_spost_y1 = 9
                                Dim sup_colore8 As Color = Color.Black
                                Dim sup_coloreFC8 As Object = Brushes.Black
                                Dim sup_spessore2 = 1
                                Dim sup_font1 = 8
                                p_reticolo3(sup_spost_x, sup_spost_y, sup_sup_spost8, sup_sup_spost9, sup_spost_x1, sup_spost_y1, sup_colore8, sup_coloreFC8, sup_font1, sup_spessore2)

                                ' Each label pair matches the x and y arrays passed to
                                ' att_punti_ret_ok1 below, in the same order A to E.
                                Dim sup_stringa1A = "A = ( 1 - 1 )"
                                Dim sup_stringa1B = "B = ( 1 - 6 )"
                                Dim sup_stringa1C = "C = ( 4 - 8 )"
                                Dim sup_stringa1D = "D = ( 7 - 6 )"
                                Dim sup_stringa1E = "E = ( 7 - 1 )"

                                Dim sup1x = {20}
                                Dim sup1y = {100}
                                ' sup_spost_x and sup_spost_y now hold label positions from
                                ' calc_posx and calc_posy, both given 5 to match the five labels.
                                ' Step 5 passes 420 instead of 220 for x, which moves its labels
                                ' to the right.
                                sup_spost_x = calc_posx(220, 68, 5, 1)
                                sup_spost_y = calc_posy(80, 25, 5, 1)

                                Dim sup_stringa2 = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")

                                Dim supMis6 = {sup_stringa1A, sup_stringa1B, sup_stringa1C, sup_stringa1D, sup_stringa1E}

                                ' Font size is multiplied by FontScale, the same factor step 4
                                ' applies to the y pixel coordinates.
                                Dim font_6 As Font() = {New Font("Arial", 10 * FontScale, FontStyle.Bold)}
                                Dim linee6 = {2}

                                Dim sup_uni6 = {1}
                                ' Cyan labels here and orange in step 5; steps 4 and 8 fill the
                                ' two figures with the same two colours.
                                Dim ctl8 = {Color.Cyan}
                                Dim c_f8 = {Color.Black}
                                p_l2(sup1x, sup1y, supMis6, sup_spost_x, sup_spost_y, font_6, linee6, sup_uni6, ctl8, c_f8)

                                ' Expected points as separate x and y arrays; for example C is (4,
                                ' 8). sup_sup_spost10 is 5, the number of points. sup_coloreFC8
                                ' switches from a Brush to a Color here, which its Object type
                                ' allows.
                                sup_spost_x = {1, 1, 4, 7, 7}
                                sup_spost_y = {1, 6, 8, 6, 1}
                                sup_sup_spost9 = 8
                                Dim sup_sup_spost10 = 5
                                sup_coloreFC8 = Color.Black
                                Dim sup_rit1 = True
                                att_punti_ret_ok1(sup_spost_x, sup_spost_y, sup_sup_spost10, sup_coloreFC8, sup_sup_spost9, sup_rit1)
                                ' Only step 1 brings MainForm to the front after setup.
                                MainForm.BringToFront()
                        End Select

                    ' Later sub-steps call att_punti_ret_ok1 with all zeros instead of
                    ' coordinates.
                    Case Is > 1
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Only the prompt is shown; the points to join are the ones placed
                                ' in step 1.
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "", 0)
                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "", 0)

                                ' Outline vertices are step 1's five points with A repeated at the
                                ' end, so the six entries also draw the closing side from E back
                                ' to A.
                                Dim sxt = {1, 1, 4, 7, 7, 1}
                                Dim syt = {1, 6, 8, 6, 1, 1}

                                p_linea_spezz_ret(sxt, syt, Color.Blue, 2)

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "", 0)

                                ' pp1(5) has indices 0 to 5: five vertices plus A again to close
                                ' the polygon.
                                Dim pp1(5) As Point

                                ' Grid to pixels: x = (column * RETICOLO_LARG_C + RETICOLO_X) *
                                ' Scale, y = (RETICOLO_Y - row * RETICOLO_ALT_C) * FontScale, so
                                ' higher rows get smaller y; C at row 8 gets the smallest y of the
                                ' five.
                                pp1(0) = New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                                pp1(1) = New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale)
                                pp1(2) = New Point((4 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 8 * RETICOLO_ALT_C) * FontScale)
                                pp1(3) = New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 6 * RETICOLO_ALT_C) * FontScale)
                                pp1(4) = New Point((7 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)
                                pp1(5) = New Point((1 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 1 * RETICOLO_ALT_C) * FontScale)

                                Dim Ppc = Color.Cyan

                                ' The fill is drawn before the grid and outline below, so both are
                                ' painted after it.
                                disegna_poligono_pieno(pp1, Ppc, MainForm)

                                Dim sup_spost_x As Object = 20
                                Dim sup_spost_y As Object = 210
                                Dim sup_sup_spost8 = 14
                                Dim sup_sup_spost9 = 14
                                Dim sup_spost_x1 = 9
                                Dim sup_spost_y1 = 9
                                Dim sup_colore8 = Color.Black
                                Dim sup_coloreFC8 = Brushes.Black
                                Dim sup_spessore2 = 1
                                Dim sup_font1 = 8
                                p_reticolo3(sup_spost_x, sup_spost_y, sup_sup_spost8, sup_sup_spost9, sup_spost_x1, sup_spost_y1, sup_colore8, sup_coloreFC8, sup_font1, sup_spessore2)

                                ' The reused Object variables now hold the closed outline, the
                                ' same six points as step 3.
                                sup_spost_x = {1, 1, 4, 7, 7, 1}
                                sup_spost_y = {1, 6, 8, 6, 1, 1}
                                p_linea_spezz_ret(sup_spost_x, sup_spost_y, Color.Blue, 2)

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Step 5 repeats step 1 on a second grid with every coordinate
                                ' multiplied by 3; for example C (4, 8) becomes (12, 24).
                                p_cons3("Moltiplicando per 3 le coordinate dei punti precedenti otteniamo i punti che vedi nei catellini arancioni. Rappresenta questi punti sull'altro piano.", spieg_punti_ret_ok1, 1)

                                ' The second grid starts lower, at y 580, and spans 25 by 25, one
                                ' more than the largest scaled coordinate 24, with the same 14
                                ' spacing as the first.
                                Dim sup_spost_x As Object = 20
                                Dim sup_spost_y As Object = 580
                                Dim sup_sup_spost8 = 14
                                Dim sup_sup_spost9 = 14
                                Dim sup_spost_x1 = 25
                                Dim sup_spost_y1 = 25
                                Dim sup_colore8 As Color = Color.Black
                                Dim sup_coloreFC8 As Object = Brushes.Black
                                Dim sup_spessore2 = 1
                                Dim sup_font1 = 8
                                p_reticolo3(sup_spost_x, sup_spost_y, sup_sup_spost8, sup_sup_spost9, sup_spost_x1, sup_spost_y1, sup_colore8, sup_coloreFC8, sup_font1, sup_spessore2)

                                Dim sup_stringa1A = "A = ( 3 - 3 )"
                                Dim sup_stringa1B = "B = ( 3 - 18 )"
                                Dim sup_stringa1C = "C = ( 12 - 24 )"
                                Dim sup_stringa1D = "D = ( 21 - 18 )"
                                Dim sup_stringa1E = "E = ( 21 - 3 )"

                                Dim sup1x = {20}
                                Dim sup1y = {100}
                                sup_spost_x = calc_posx(420, 68, 5, 1)
                                sup_spost_y = calc_posy(80, 25, 5, 1)

                                Dim sup_stringa2 = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")

                                Dim supMis6 = {sup_stringa1A, sup_stringa1B, sup_stringa1C, sup_stringa1D, sup_stringa1E}

                                Dim font_6 As Font() = {New Font("Arial", 10 * FontScale, FontStyle.Bold)}
                                Dim linee6 = {2}

                                Dim sup_uni6 = {1}
                                Dim ctl8 = {Color.Orange}
                                Dim c_f8 = {Color.Black}
                                p_l2(sup1x, sup1y, supMis6, sup_spost_x, sup_spost_y, font_6, linee6, sup_uni6, ctl8, c_f8)

                                ' Expected answers are step 1's arrays times 3: {1, 1, 4, 7, 7}
                                ' becomes {3, 3, 12, 21, 21} and {1, 6, 8, 6, 1} becomes {3, 18,
                                ' 24, 18, 3}.
                                sup_spost_x = {3, 3, 12, 21, 21}
                                sup_spost_y = {3, 18, 24, 18, 3}
                                sup_sup_spost9 = 8
                                Dim sup_sup_spost10 = 5
                                sup_coloreFC8 = Color.Black
                                Dim sup_rit1 = True
                                att_punti_ret_ok1(sup_spost_x, sup_spost_y, sup_sup_spost10, sup_coloreFC8, sup_sup_spost9, sup_rit1)
                        End Select

                    Case Is > 1
                        ' As in step 1, later sub-steps pass zeros to att_punti_ret_ok1.
                        att_punti_ret_ok1(0, 0, 0, 0, 0, 0)

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Prompt only; the points to join are the ones placed in step 5.
                                p_cons3("Unisci i punti che hai disegnato schiacciando il tasto 'Invio'.", "", 0)
                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                p_cons3("Colora la figura schiacciando il tasto 'Invio'.", "", 0)

                                ' Closed outline of the scaled figure, with A (3, 3) repeated at
                                ' the end.
                                Dim sxt = {3, 3, 12, 21, 21, 3}
                                Dim syt = {3, 18, 24, 18, 3, 3}
                                p_linea_spezz_ret(sxt, syt, Color.Blue, 2)

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 8

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                p_cons3("Schiaccia il pulsante 'Avanti' o il tasto 'Invio'.", "", 0)

                                Dim pp1(5) As Point

                                ' Same formula as step 4 with the scaled coordinates, so each
                                ' offset from RETICOLO_X and RETICOLO_Y is three grid units per
                                ' original one; for example column 21 instead of 7.
                                pp1(0) = New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                                pp1(1) = New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 18 * RETICOLO_ALT_C) * FontScale)
                                pp1(2) = New Point((12 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 24 * RETICOLO_ALT_C) * FontScale)
                                pp1(3) = New Point((21 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 18 * RETICOLO_ALT_C) * FontScale)
                                pp1(4) = New Point((21 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)
                                pp1(5) = New Point((3 * RETICOLO_LARG_C + RETICOLO_X) * Scale, (RETICOLO_Y - 3 * RETICOLO_ALT_C) * FontScale)

                                Dim Ppc = Color.Orange

                                disegna_poligono_pieno(pp1, Ppc, MainForm)

                                ' These grid values must equal step 5's so the same grid is
                                ' redrawn over the orange fill.
                                Dim sup_spost_x As Object = 20
                                Dim sup_spost_y As Object = 580
                                Dim sup_sup_spost8 = 14
                                Dim sup_sup_spost9 = 14
                                Dim sup_spost_x1 = 25
                                Dim sup_spost_y1 = 25
                                Dim sup_colore8 = Color.Black
                                Dim sup_coloreFC8 = Brushes.Black
                                Dim sup_spessore2 = 1
                                Dim sup_font1 = 8
                                p_reticolo3(sup_spost_x, sup_spost_y, sup_sup_spost8, sup_sup_spost9, sup_spost_x1, sup_spost_y1, sup_colore8, sup_coloreFC8, sup_font1, sup_spessore2)

                                sup_spost_x = {3, 3, 12, 21, 21, 3}
                                sup_spost_y = {3, 18, 24, 18, 3, 3}
                                ' The outline is drawn last, over both the fill and the grid.
                                p_linea_spezz_ret(sup_spost_x, sup_spost_y, Color.Blue, 2)

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select
            Case 9

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Unlike the drawing steps, the last argument to p_cons3 here is
                                ' 2.
                                p_cons3("Osserva le due figure ed indica quali affermazioni, scritte nei pulsanti grigi, sono giuste.", "", 2)

                                ' primoangolo and secondoangolo are one-element arrays, {200} and
                                ' {60}, passed to p_c_6 in the order second then first.
                                Dim primoangolo = {200}
                                Dim secondoangolo = {60}

                                ' Answer positions come from calc_posx and calc_posy with 4,
                                ' matching the four statements in sup_risp.
                                Dim sup_risp_x = calc_posx(350, 180, 4, 1)
                                Dim sup_risp_y = calc_posy(270, 60, 4, 1)

                                Dim sup_risp As String() = {"Gli angoli della prima figura sono uguali a quelli della seconda.",
                                                            "I lati della seconda figura sono lunghi tre volte quelli della prima.",
                                                            "Gli angoli della seconda figura sono più grandi di quelli della prima.",
                                                            "I lati della seconda figura sono uguali a quelli della prima."}

                                ' colore is the number 10 rather than a Color value; step 10
                                ' passes the same value.
                                Dim colore = 10

                                p_c_6(secondoangolo, primoangolo, sup_risp_x, sup_risp_y, colore, sup_risp)

                                ' Indices 1 and 2 mark the first two statements as right.
                                ' Multiplying every coordinate by 3 keeps the angles and triples
                                ' each side; for example A to B grows from 5 units (6 - 1) to 15
                                ' units (18 - 3).
                                att_risposte_c({1, 2}, True)

                        End Select

                    Case Is > 1
                        ' Later sub-steps call att_risposte_c with zeros instead of an index list.
                        att_risposte_c(0, 0)

                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Only step 10 does this: it sets visible to False on ct entries 1
                                ' through 4 before its prompt and choices are built.
                                For LoopIndex = 1 To 4
                                    ct(LoopIndex).visible = False
                                Next
                                p_cons3("Indica le affermazioni giuste.", "", 2)

                                Dim primoangolo = {200}
                                Dim secondoangolo = {60}

                                Dim sup_risp_x = calc_posx(350, 180, 4, 1)
                                Dim sup_risp_y = calc_posy(270, 60, 4, 1)

                                ' Same layout as step 9 with new statements; the positions, colore
                                ' and the other p_c_6 arguments are unchanged.
                                Dim sup_risp = {"Queste due figure sono simili.",
                                                "Queste figure hanno la stessa forma.",
                                                "Queste figure sono congruenti.",
                                                "Queste figure hanno forma diversa."}

                                Dim colore = 10

                                p_c_6(secondoangolo, primoangolo, sup_risp_x, sup_risp_y, colore, sup_risp)

                                ' Statements 1 and 2 are right: a figure scaled by 3 is similar
                                ' and has the same shape, but its sides are three times as long,
                                ' so it is not congruent.
                                att_risposte_c({1, 2}, True)

                        End Select

                    Case Is > 1
                        ' As in step 9, later sub-steps pass zeros to att_risposte_c.
                        att_risposte_c(0, 0)

                End Select

        End Select

    End Sub

End Module
